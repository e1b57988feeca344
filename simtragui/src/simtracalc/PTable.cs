/*
 * Loads the element resource into 92 Elementfields records and maps an atomic number to a group
 * name.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;

namespace simtracalc
{
    public class PTable
    {
        public byte Nel;
        public Elementfields[] EData; 

        public PTable()
        {
            // EData[i] takes resource line i + 2 after blank lines are dropped, so the first two
            // lines are skipped.
            Nel = 92;
            EData = new Elementfields[Nel-1 + 1];
            loadData();
        }
    
        //leest data over elementen uit een tabel
        public void loadData()
        {
            // Splitting on the \r and \n characters with RemoveEmptyEntries drops blank lines.
            string[] sr1 = global::simtracalc.My.Resources.Resources.TableEl.Split(Conversions.ToCharArrayRankOne("\r\n"), StringSplitOptions.RemoveEmptyEntries);
            for (int i = 0; i <= Nel - 1; i++)
            {
                // Each line must hold at least 13 space-separated fields in fixed order, from
                // number to radius.
                string[] arr = sr1[i + 2].Split(Conversions.ToCharArrayRankOne(" "), StringSplitOptions.RemoveEmptyEntries);
                EData[i].number = Conversions.ToByte(arr[0]);
                EData[i].symbol = arr[1];
                EData[i].name = arr[2];
                EData[i].MAImass = Conversions.ToDouble(arr[3]);
                EData[i].MAIweight = Conversions.ToDouble(arr[4]);
                EData[i].naturalweight = Conversions.ToDouble(arr[5]);
                EData[i].density = Conversions.ToDouble(arr[6]);
                EData[i].atomicDensity = Conversions.ToDouble(arr[7]);
                EData[i].FermiVel = Conversions.ToDouble(arr[8]);
                EData[i].HeatSub = Conversions.ToDouble(arr[9]);
                EData[i].gasDens = Conversions.ToDouble(arr[10]);
                EData[i].gasDensity = Conversions.ToDouble(arr[11]);
                EData[i].radius = Conversions.ToDouble(arr[12]);
            }
        }

        //bepaalt de categerie waartoe het element behoord
        public string GetGroup(byte T)
        {
            // Explicit lists are tested first, then the transition, lanthanide and actinide
            // ranges; anything else, such as 0 or 117, returns an empty string. Example: 26 falls
            // into the first range and 57 into the lanthanides. Numbers above 92 are still
            // classified, though the table stops at 92.
            switch (T)
            {
                case 1:
                case 6:
                case 7:
                case 8:
                case 15:
                case 16:
                case 34:
                    return "Non-Metal";
                case 2:
                case 10:
                case 18:
                case 36:
                case 54:
                case 86:
                    return "Noble Gas";
                case 9:
                case 17:
                case 35:
                case 53:
                case 85:
                    return "Halogen";
                case 3:
                case 11:
                case 19:
                case 37:
                case 55:
                case 87:
                    return "Alkali Metal";
                case 4:
                case 12:
                case 20:
                case 38:
                case 56:
                case 88:
                    return "Alkaline Earth Metal";
                case 5:
                case 14:
                case 32:
                case 33:
                case 51:
                case 52:
                case 84:
                    return "Metalloid";
                case 13:
                case 31:
                case 49:
                case 50:
                case 81:
                case 82:
                case 83:
                case 113:
                case 114:
                case 115:
                case 116:
                    return "Other Metal";
            }
            if (((((T >= 21) & (T <= 30)) || ((T >= 39) & (T <= 48))) || ((T >= 72) & (T <= 80))) || ((T >= 104) & (T <= 112)))
            {
                return "Transition Metal";
            }
            if ((T >= 57) & (T <= 71))
            {
                return "Lanthanide Series";
            }
            if ((T >= 89) & (T <= 103))
            {
                return "Actinide Series";
            }
            return "";
        }
    }
}
