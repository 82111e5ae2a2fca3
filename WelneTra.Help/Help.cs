/*
 * Maps message codes to fixed user-facing strings. The constructor fills a Hashtable with status,
 * hint and validation texts. The string indexer, exposed under the name GetText, looks a code up
 * and returns its text, or an empty string for an unknown code. Two user32 window functions are
 * also declared as public static externs; they share no state with the lookup.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace WelneTra
{
    /// <summary>
    /// Hash table used like an array to retrieve help text by code
    /// </summary>
    public sealed class Help
    {
        /// <summary>
        /// Keys are code strings and values are message strings; the table is filled once in the
        /// constructor and only read afterwards by the indexer.
        /// </summary>
        private readonly Hashtable helpCodes;

        #region API
        /// <summary>
        /// With SetLastError true, Marshal.GetLastWin32Error can read the Win32 error after a false
        /// return.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "SetForegroundWindow", CharSet = CharSet.Unicode, SetLastError = true, CallingConvention = CallingConvention.StdCall)]
        public static extern bool SetForegroundWindow(IntPtr handle);

        /// <summary>
        /// nCmd is a Win32 show-window command passed through unchanged.
        /// </summary>
        [DllImport("user32.dll", EntryPoint = "ShowWindow", CharSet = CharSet.Unicode, SetLastError = true, CallingConvention = CallingConvention.StdCall)]
        public static extern bool ShowWindow(IntPtr handle, Int32 nCmd);
        #endregion

        /// <summary>
        /// Initialize the Help class
        /// </summary>
        public Help()
        {
            this.helpCodes = new Hashtable();
            // Hashtable.Add throws ArgumentException on a duplicate key, so each code added here
            // must be distinct or construction fails.
            this.helpCodes.Add("BASICQUOTE", "Select primary / spouse applicant information");
            this.helpCodes.Add("CHILDQUOTE", "Select gender of youngest applicant");
            this.helpCodes.Add("INIT", "Select New or Open to begin");
            this.helpCodes.Add("LTMBU", "Lifetime maximum fee is added to the base premium");
            this.helpCodes.Add("NEW", "Yellow fields indicate required information");
            this.helpCodes.Add("MATRIX", "Choose which plans you would like included in your print outs " +
                                         "by clicking the checkbox in the left column");
            this.helpCodes.Add("PREVIEW", "Previewing...");
            this.helpCodes.Add("PRINT", "Printing...");
            this.helpCodes.Add("QUOTE", "Quoting...");
            this.helpCodes.Add("READY", "Ready");
            this.helpCodes.Add("REFRESH", "Refreshing...");
            this.helpCodes.Add("SAVE", "Saving...");
            this.helpCodes.Add("TOBACCO", "Tobacco users are not eligible for Preferred rates");
            this.helpCodes.Add("WAIT", "Please wait...");
            // Numeric codes are stored as strings, so callers must pass "100", not 100; lookups
            // are case-sensitive.
            this.helpCodes.Add("100", "Zip must contain numbers 0-9");
            this.helpCodes.Add("101", "Primary/Spouse age must be between 18 and 63");
            this.helpCodes.Add("102", "No more than ten (10) dependents allowed");
            this.helpCodes.Add("103", "Rate up cannot exceed 100%");
            this.helpCodes.Add("104", "Please enter characters 0-9");
            this.helpCodes.Add("105", "Please enter characters A-Z");
            this.helpCodes.Add("106", "Family life insurance not available to single applicant");
            this.helpCodes.Add("107", "Maternity not available to single male applicant");
            this.helpCodes.Add("108", "No more than nine (9) children allowed.");
        }

        // Default property GetText:
        // Help[HelpCode]
        [IndexerName("GetText")]
        public string this[string helpCode]
        {
            get
            {
                // A null helpCode makes ContainsKey throw ArgumentNullException instead of
                // returning an empty string.
                if ( this.helpCodes.ContainsKey(helpCode) )
                {
                    return this.helpCodes[helpCode].ToString();
                }
                else
                {
                    // For example, Help["999"] returns "" rather than null.
                    return "";
                }
            }
        }
    }
}
