/*
 * Keeps a most-recently-used list of file paths, newest first, capped at maxMRU entries and stored
 * as XML at xmlfilepath. The constructor loads that XML and drops paths whose files no longer
 * exist, but it does not save the pruned list; that happens on the next AddFile. AddFile either
 * moves a case-insensitive match to the front or inserts the path at the front and trims the tail,
 * then rewrites the whole XML file. Load and save errors are shown in a message box rather than
 * thrown.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.IO;
using System.Xml;
using System.Xml.Serialization;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace simtra_gui
{
    public class MRUList
    {
        private int maxMRU { get; }
        private string xmlfilepath = string.Empty;
        private List<string> _filelist;
        public List<string> FileList { get { return _filelist; } }
        public int Count { get { return FileList.Count; } }
        #region "constructor"
        public MRUList(int maxMRU, string xmlfilepath)
        {
            this.maxMRU = maxMRU;
            this.xmlfilepath = xmlfilepath;
            // Must be set before loading, because DeserializeXMLfile takes the serializer type
            // from _filelist; if loading fails, the list stays empty.
            _filelist = new List<string>();
            if ((this.DeserializeXMLfile()))
            {
                // go through list and remove items that do not exist any more
                for (int i = this._filelist.Count - 1; i >= 0; i -= 1)
                {
                    if (!(File.Exists(_filelist[i])))
                    {
                        _filelist.RemoveAt(i);
                    }
                }
            }
        }
        #endregion

        #region "addwritemethods"
        // a method to add file to the list
        public void AddFile(string newItem)
        {
            // Matching ignores case, so "A.xml" and "a.xml" count as one entry and the newly
            // passed spelling is the one kept.
            if (this.CheckForDuplicate(newItem))
            {
                this.ReorderFileList(newItem);
            }
            else
            {
                this.AddNewItem(newItem);
            }
            // Every call rewrites the file, even when only the order changed.
            this.SerializeList();
        }

        // to add new file path to the list and check the length of the list
        private void AddNewItem(string newItem)
        {
            this.FileList.Insert(0, newItem);
            if (this.FileList.Count > maxMRU)
            {
                // With maxMRU 5 and six entries, this is RemoveRange(5, 1), dropping the oldest
                // path at the end.
                this.FileList.RemoveRange(maxMRU, this.FileList.Count - this.maxMRU);
            }
        }

        // checking for duplicate file path
        private bool CheckForDuplicate(string newItem)
        {
            foreach (string item in FileList)
            {
                if (Operators.CompareString(newItem.ToLower(), item.ToLower(), true) == 0)
                {
                    return true;
                }
            }
            return false;
        }

        // move an existing file path to the top of the list
        private void ReorderFileList(string newItem)
        {
            // Removes every case-insensitive match, not just the first, and the count does not
            // grow, so no trimming is needed here.
            FileList.RemoveAll(item => Operators.CompareString(newItem.ToLower(), item.ToLower(), true) == 0);
            FileList.Insert(0, newItem);
        }
        #endregion

        #region "Deserialize"
        // MUST always be called to fill filelist !!!!!
        private bool DeserializeXMLfile()
        {

            if (!(File.Exists(xmlfilepath)))
            {
                return false;
            }
            // create a XML file reader
            StreamReader streamreader = null;
            try
            {
                streamreader = new StreamReader(xmlfilepath);
                var x = new XmlSerializer(_filelist.GetType());
                // DTDs are rejected and no external resources are resolved while reading.
                var settings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null };
                using (var xmlreader = XmlReader.Create(streamreader, settings))
                {
                    // Replaces the list object itself, so FileList returns the loaded instance
                    // from here on.
                    _filelist = (List<string>)x.Deserialize(xmlreader);
                }
                return true;
            }
            catch (Exception ex)
            {
                // On a parse or read error the constructor's pruning is skipped and the list keeps
                // its previous contents.
                Interaction.MsgBox(ex.ToString());
                return false;
            }
            finally
            {
                if (streamreader != null)
                {
                    streamreader.Close();
                    streamreader.Dispose();
                }
            }
        }
        #endregion

        #region "Serialize"
        private void SerializeList()
        {
            StreamWriter streamwriter = null;
            try
            {
                // Creates or overwrites the file at xmlfilepath.
                streamwriter = new StreamWriter(xmlfilepath);
                var x = new XmlSerializer(_filelist.GetType());
                x.Serialize(streamwriter, _filelist);
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString());
            }
            finally
            {
                if (streamwriter != null)
                {
                    streamwriter.Close();
                    streamwriter.Dispose();
                }
            }
        }
        #endregion
    }
}
