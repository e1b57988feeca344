/*
 * Holds the parameters of a simulated object and its surfaces as structs, with deep copy routines,
 * text serialization and a sparse matrix of integer counts. A voorwerpParameters owns an array of
 * oppervlakparameters, and its copy and naarstring hand each surface to the matching
 * oppervlakparameters method. Because these are structs holding arrays, plain assignment would
 * share the arrays, so copy allocates new ones. naarstring builds CRLF-separated lines whose
 * fields are joined by a caller-supplied delimiter d. SparseMatrix adds up counts keyed by row,
 * then column, and writes every stored cell as a tab-separated row, column and value triple.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.Collections.Generic;
using System.Text;

namespace simtracalc
{
    public struct voorwerpParameters
    {
        public string naam;
        public double x;
        public double y;
        public double z;
        public double phi;
        public double theta;
        public double psi;
        /// <summary>
        /// Surfaces are serialized in array order, after the maximum line.
        /// </summary>
        public oppervlakparameters[] vlakkenPar;
        public bool heeftMaxaf;
        public double MaxAf;
        /// <summary>
        /// Deep-copied by copy but not written by naarstring.
        /// </summary>
        public double[] param;

        /// <summary>
        /// Allocates new arrays so the result shares no array with a. A null vlakkenPar or param
        /// stays null in the result. UBound(x, 1) + 1 is the element count of these zero-based
        /// arrays.
        /// </summary>
        public static voorwerpParameters copy(voorwerpParameters a)
        {
            voorwerpParameters copy = new voorwerpParameters();
            copy.naam = a.naam;
            copy.x = a.x;
            copy.y = a.y;
            copy.z = a.z;
            copy.phi = a.phi;
            copy.theta = a.theta;
            copy.psi = a.psi;
            if ((a.vlakkenPar != null))
            {
                copy.vlakkenPar = new oppervlakparameters[(Information.UBound(a.vlakkenPar, 1) + 1)];
                for (int i = 0; i <= Information.UBound(a.vlakkenPar, 1); i++)
                {
                    copy.vlakkenPar[i] = oppervlakparameters.copy(a.vlakkenPar[i]);
                }
            }

            copy.heeftMaxaf = a.heeftMaxaf;
            copy.MaxAf = a.MaxAf;
            if ((a.param != null))
            {
                copy.param = new double[(Information.UBound(a.param, 1) + 1)];
                for (int i = 0; i <= Information.UBound(a.param, 1); i++)
                {
                    copy.param[i] = a.param[i];
                }
            }

            return copy;
        }

        /// <summary>
        /// The first line is "1", d and MaxAf when heeftMaxaf is set, else just "0". With d ";" and
        /// MaxAf 3 it reads "1;3". Each surface's block follows, so vlakkenPar must be set here.
        /// </summary>
        public static string naarstring(voorwerpParameters vP, string d)
        {
            string result = string.Empty;
            if (vP.heeftMaxaf)
            {
                result = (result + ("1" + d + Conversions.ToString(vP.MaxAf) + "\r\n"));
            }
            else
                result = (result + "0\r\n");
            for (int i = 0; i <= Information.UBound(vP.vlakkenPar, 1); i++)
            {
                oppervlakparameters op = vP.vlakkenPar[i];
                result = (result + oppervlakparameters.naarstring(op, d));
            }

            return result;
        }
    }

    public struct oppervlakparameters
    {
        public vlaktype soortvlak;
        public string name;
        public double[] r1;
        public double[] r2;
        public double[] r3;
        public double[] param;
        public bool opslaanDepositie;
        /// <summary>
        /// N1 and N2 are serialized only when opslaanDepositie is set.
        /// </summary>
        public int N1;
        public int N2;
        public bool saveIndividualParticleData;

        /// <summary>
        /// Copies only the first three components of r1, r2 and r3 and every element of param, so
        /// the caller can reuse its arrays. Each vector needs at least three elements and param
        /// must not be null. The saveIndividual argument is stored in saveIndividualParticleData.
        /// </summary>
        public oppervlakparameters(vlaktype soortvlak, double[] r1, double[] r2, double[] r3, double[] param, bool opslaanDepositie, int N1, int N2, bool saveIndividual)
        {
            // Resets every field to its default first, so name stays null after this constructor.
            this = new oppervlakparameters();
            this.soortvlak = soortvlak;
            this.r1 = new[] { r1[0], r1[1], r1[2] };
            this.r2 = new[] { r2[0], r2[1], r2[2] };
            this.r3 = new[] { r3[0], r3[1], r3[2] };
            this.param = new double[(Information.UBound(param, 1) + 1)];
            for (int i = 0; i <= Information.UBound(param, 1); i++)
            {
                this.param[i] = param[i];
            }

            this.opslaanDepositie = opslaanDepositie;
            this.N1 = N1;
            this.N2 = N2;
            this.saveIndividualParticleData = saveIndividual;
        }

        /// <summary>
        /// A null vector or param stays null in the copy. Otherwise each vector becomes a new
        /// three-element array.
        /// </summary>
        public static oppervlakparameters copy(oppervlakparameters a)
        {
            oppervlakparameters copy = new oppervlakparameters();
            copy.soortvlak = a.soortvlak;
            if ((a.r1 != null))
            {
                copy.r1 = new[] { a.r1[0], a.r1[1], a.r1[2] };
            }

            if ((a.r2 != null))
            {
                copy.r2 = new[] { a.r2[0], a.r2[1], a.r2[2] };
            }

            if ((a.r3 != null))
            {
                copy.r3 = new[] { a.r3[0], a.r3[1], a.r3[2] };
            }

            if ((a.param != null))
            {
                copy.param = new double[(Information.UBound(a.param, 1) + 1)];
                for (int i = 0; i <= Information.UBound(a.param, 1); i++)
                {
                    copy.param[i] = a.param[i];
                }
            }

            copy.opslaanDepositie = a.opslaanDepositie;
            copy.N1 = a.N1;
            copy.N2 = a.N2;
            copy.saveIndividualParticleData = a.saveIndividualParticleData;
            return copy;
        }

        /// <summary>
        /// Writes a block of six lines: the surface type followed by d, then the three vectors,
        /// then the param values, then a save-mode line.
        /// </summary>
        public static string naarstring(oppervlakparameters op, string d)
        {
            string result = string.Empty;
            {
                result = (result + (op.soortvlak.ToString() + d));
            }

            result = (result + "\r\n");
            result = (result + (Conversions.ToString(op.r1[0]) + d + Conversions.ToString(op.r1[1]) + d + Conversions.ToString(op.r1[2]) + "\r\n"));
            result = (result + (Conversions.ToString(op.r2[0]) + d + Conversions.ToString(op.r2[1]) + d + Conversions.ToString(op.r2[2]) + "\r\n"));
            result = (result + (Conversions.ToString(op.r3[0]) + d + Conversions.ToString(op.r3[1]) + d + Conversions.ToString(op.r3[2]) + "\r\n"));
            // Stops one element short so the last value ends with CRLF instead of d. For param [1,
            // 2, 4] and d ";" this writes "1;2;4". param needs at least one element.
            for (int i = 0; i <= Information.UBound(op.param, 1) - 1; i++)
            {
                result = (result + (Conversions.ToString(op.param[i]) + d));
            }

            result = (result + (Conversions.ToString(op.param[Information.UBound(op.param, 1)]) + "\r\n"));
            // Save-mode codes: 1 is deposition only, 2 is individual particle data only, 3 is both
            // and 0 is neither. Only codes 1 and 3 append N1 and N2.
            if ((op.opslaanDepositie & !op.saveIndividualParticleData))
            {
                result = (result + (Conversions.ToString(1) + d + Conversions.ToString(op.N1) + d + Conversions.ToString(op.N2) + "\r\n"));
            }
            else if ((!op.opslaanDepositie & op.saveIndividualParticleData))
            {
                result = (result + Conversions.ToString(2) + "\r\n");
            }
            else if ((op.opslaanDepositie & op.saveIndividualParticleData))
            {
                result = (result + (Conversions.ToString(3) + d + Conversions.ToString(op.N1) + d + Conversions.ToString(op.N2) + "\r\n"));
            }
            else
            {
                result = (result + (Conversions.ToString(0) + "\r\n"));
            }

            return result;
        }
    }

    /// <summary>
    /// Keeps only cells that were increased at least once, which suits large index ranges with few
    /// hits.
    /// </summary>
    public class SparseMatrix
    {
        private Dictionary<int, Dictionary<int, int>> _rows;
        public SparseMatrix()
        {
            _rows = new Dictionary<int, Dictionary<int, int>>();
        }

        /// <summary>
        /// A missing row or column starts its count at value and an existing one goes up by value.
        /// </summary>
        public void IncreaseAt(int row, int col, int value)
        {
            Dictionary<int, int> currentRow = new Dictionary<int, int>();
            // A new row is created holding just this cell, so the method returns at once.
            if (!_rows.TryGetValue(row, out currentRow))
            {
                currentRow = new Dictionary<int, int>();
                currentRow.Add(col, value);
                _rows.Add(row, currentRow);
                return;
            }

            int val;
            if (!currentRow.TryGetValue(col, out val))
            {
                currentRow.Add(col, value);
                return;
            }

            // Calling IncreaseAt(2, 5, 1) twice leaves row 2, column 5 at 2. A negative value
            // lowers the count.
            currentRow[col] += value;
        }

        /// <summary>
        /// Cells appear in dictionary enumeration order, which is not sorted by index.
        /// </summary>
        public void Print()
        {
            foreach (var rowKeyValue in _rows)
            {
                int rowIndex = rowKeyValue.Key;
                Dictionary<int, int> rowData = rowKeyValue.Value;
                foreach (var val in rowData)
                {
                    int colIndex = val.Key;
                    int data = val.Value;
                    System.Console.WriteLine(rowIndex + "\t" + colIndex + "\t" + data);
                }
            }
        }

        public void WriteToFile(string path)
        {
            // Passing false leaves out the UTF-8 byte-order mark.
            UTF8Encoding utf8_encoding = new UTF8Encoding(false);
            // The second argument, false, makes the writer overwrite an existing file instead of
            // appending to it.
            using (System.IO.StreamWriter writer = My.MyProject.Computer.FileSystem.OpenTextFileWriter(path, false, utf8_encoding))
            {
                foreach (var rowKeyValue in _rows)
                {
                    int rowIndex = rowKeyValue.Key;
                    Dictionary<int, int> rowData = rowKeyValue.Value;
                    foreach (var val in rowData)
                    {
                        int colIndex = val.Key;
                        int data = val.Value;
                        // Each line has the same tab-separated format that Print writes to the
                        // console.
                        writer.WriteLine(rowIndex + "\t" + colIndex + "\t" + data);
                    }
                }
            }
        }
    }
}
