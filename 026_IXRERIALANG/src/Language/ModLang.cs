/*
 * Translates interface strings through an XML table whose location and language come from the
 * current user's registry. iniLanguage reads the language code, picks the help file and loads the
 * table through ReadDataset; TXT and the LanguageCode getter call it lazily when no code is set.
 * TXT filters rows by key and returns the column named by the language code, falling back to the
 * key itself. When the WriteNewTXT2File setting is on, keys with no row are appended by
 * WriteDataset to a separate dataset saved as Langnew.txt in the registry's LogPath folder. Static
 * flags stop both loaders from retrying after a file is found missing.
 */
using System;
using System.Data;
using System.IO;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using IXRERIA.LANG.Language;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using Microsoft.Win32;

namespace IXRERIA.LANG.Language
{
    [StandardModule]
    public static class ModLang
    {
        /// <summary>
        /// Registry subkey under HKEY_CURRENT_USER that holds the InstallPath, CodeLanguage and
        /// LogPath values.
        /// </summary>
        public const string sMelvoTixPathKeyC5CU = @"Software\IXRERIA\MelvoTix 17";
        /// <summary>
        /// Cached translation table; TXT reloads it whenever it is null.
        /// </summary>
        private static DataSet LangDataSet;
        /// <summary>
        /// Shared by ReadDataset and WriteDataset; ReadDataset rebuilds it from the registry on
        /// every call, so WriteDataset's reassignment does not redirect lookups.
        /// </summary>
        private static string xmlFilename = Application.StartupPath + @"\Lang.xml";
        private static string HelpFilename = Application.StartupPath + @"\MelvoTixHeb.chm";
        private static string sLangCode;
        private static string CodeLang = "";
        /// <summary>
        /// Once set, ReadDataset returns null without touching the disk for the rest of the
        /// process, so TXT returns every key untranslated.
        /// </summary>
        private static bool bLangFileMissing;
        /// <summary>
        /// Once set, WriteDataset returns at once, so the not-found message is shown a single time.
        /// </summary>
        private static bool bNewLangFileMissing;
        /// <summary>
        /// Loaded once from Langnew.txt or Lang.xml, then kept in memory and rewritten to disk
        /// after each added key.
        /// </summary>
        private static DataSet newLangDataSet;

        public static string LanguageCode
        {
            // If the registry has no CodeLanguage value the code stays empty, and every later read
            // re-runs iniLanguage, including the registry read and ReadDataset.
            get
            {
                if (string.IsNullOrEmpty(CodeLang))
                    iniLanguage();
                return CodeLang;
            }
            set
            {
                CodeLang = value;
            }
        }

        public const string StrKey = @"HKEY_CURRENT_USER\SOFTWARE\IXRERIA";
        public const string SubKey = @"Software\IXRERIA\MelvoTix 17";
        /// <summary>
        /// Registry value naming the folder that holds Lang.xml.
        /// </summary>
        public const string Value = "InstallPath";

        private static DataSet ReadDataset()
        {
            DataSet ds = null;
            if (!bLangFileMissing)
            {
                try
                {
                    var dsLinesAdd = new DataSet();
                    xmlFilename = Conversions.ToString(ReadRegistry(Registry.CurrentUser, sMelvoTixPathKeyC5CU, ModLang.Value));

                    // Adds the file name without doubling the separator: "C:\App\" and "C:\App"
                    // both give "C:\App\Lang.xml". With no InstallPath value the path becomes
                    // "\Lang.xml", at the current drive root.
                    if (Operators.CompareString(Strings.Right(Strings.Trim(xmlFilename), 1), @"\", false) == 0)
                    {
                        xmlFilename += @"Lang.xml";
                    }
                    else
                    {
                        xmlFilename += @"\Lang.xml";
                    }
                    // Only the first doubled backslash is collapsed, because the count argument is
                    // 1.
                    xmlFilename = Strings.Replace(xmlFilename, @"\\", @"\", 1);

                    if (File.Exists(xmlFilename))
                    {
                        dsLinesAdd.ReadXml(xmlFilename);
                        // Columns are renamed by position, so the file must list key, English and
                        // Hebrew in that order; fewer than three columns throw, which shows the
                        // message box and returns null.
                        dsLinesAdd.Tables[0].Columns[0].ColumnName = "Code_ID";
                        dsLinesAdd.Tables[0].Columns[1].ColumnName = "en";
                        dsLinesAdd.Tables[0].Columns[2].ColumnName = "he";
                        ds = dsLinesAdd;
                    }
                    else if (!bLangFileMissing)
                    {
                        // Marks the file as missing so later calls skip the disk check and return
                        // null at once.
                        bLangFileMissing = true;
                        ds = null;
                    }
                }
                catch (Exception ex)
                {
                    // Errors do not set the missing flag, so the next TXT call retries and can
                    // show this box again.
                    Interaction.MsgBox(ex.ToString(), MsgBoxStyle.Exclamation, "Error Reading language");
                    ds = null;
                }
            }

            return ds;
        }

        /// <summary>
        /// Doubles single quotes so that a key such as can't becomes 'can''t' inside the RowFilter
        /// string literal.
        /// </summary>
        private static string EscapeFilterValue(string value)
        {
            return value == null ? null : value.Replace("'", "''");
        }

        /// <summary>
        /// cLang overrides the stored language code for one call. A language with no matching
        /// column makes the late-bound Item lookup throw, and the catch returns the key unchanged.
        /// </summary>
        public static string TXT(string strTxt, string cLang = default)
        {
            string resultText;
            string LangUsed = cLang;
            if (string.IsNullOrEmpty(LangUsed))
            {
                if (string.IsNullOrEmpty(CodeLang))
                    iniLanguage();
                LangUsed = CodeLang;
            }
            try
            {
                if (LangDataSet == null)
                {
                    // get language dataset
                    LangDataSet = ReadDataset();
                    if (LangDataSet == null)
                    {
                        return strTxt;
                    }
                }

                // The filter is set on the table's shared DefaultView, so the match is
                // DefaultView[0], and each call replaces the previous filter.
                LangDataSet.Tables[0].DefaultView.RowFilter = "Code_ID ='" + EscapeFilterValue(strTxt) + "'";
                if (LangDataSet.Tables[0].DefaultView.Count == 0)
                {
                    // A null key skips the write, and its filter, Code_ID ='', is not expected to
                    // match a row.
                    if (My.MySettingsProperty.Settings.WriteNewTXT2File)
                        if (strTxt is object)
                            WriteDataset(strTxt);
                    resultText = strTxt;
                }
                else
                {
                    // Binary, case-sensitive comparison, so only the exact code "he" gets the
                    // leading character before the translated text.
                    if (Operators.ConditionalCompareObjectEqual(LangUsed, "he", false))
                    {
                        resultText = '‏' + Conversions.ToString(NewLateBinding.LateGet(LangDataSet.Tables[0].DefaultView[0], null, "Item", new object[] { LangUsed }, null, null, null));
                    }
                    else
                    {
                        resultText = Conversions.ToString(NewLateBinding.LateGet(LangDataSet.Tables[0].DefaultView[0], null, "Item", new object[] { LangUsed }, null, null, null));
                    }
                }
            }
            catch (Exception ex)
            {
                resultText = strTxt;
            }

            return resultText;
        }

        /// <summary>
        /// Any code other than "he", including a missing one, selects the English help file. The
        /// table is reloaded, replacing any cached copy.
        /// </summary>
        public static void iniLanguage()
        {
            CodeLang = Conversions.ToString(ReadRegistry(Registry.CurrentUser, sMelvoTixPathKeyC5CU, "CodeLanguage"));
            switch (CodeLang ?? "")
            {
                case "he":
                    {
                        HelpFilename = Application.StartupPath + @"\MelvoTixHeb.chm";
                        break;
                    }

                default:
                    {
                        HelpFilename = Application.StartupPath + @"\MelvoTixEng.chm";
                        break;
                    }
            }
            LangDataSet = ReadDataset();
        }

        /// <summary>
        /// Holds the Hebrew help path until iniLanguage runs for the first time.
        /// </summary>
        public static string HelpFilePath
        {
            get
            {
                return HelpFilename;
            }
        }

        /// <summary>
        /// Clears the cache so the next TXT reloads the table; bLangFileMissing is left as it is.
        /// </summary>
        public static void Finalize()
        {
            LangDataSet = null;
            xmlFilename = null;
        }

        /// <summary>
        /// Collects keys that have no translation. The source file is chosen only on the first
        /// call: an existing Langnew.txt in LogPath, otherwise Lang.xml beside the executable.
        /// Later sessions therefore build on the earlier output.
        /// </summary>
        private static void WriteDataset(string StrWrite)
        {
            try
            {
                try
                {
                    if (bNewLangFileMissing)
                        return;

                    string logPath;
                    if (newLangDataSet is null)
                    {
                        logPath = Conversions.ToString(ReadRegistry(Registry.CurrentUser, sMelvoTixPathKeyC5CU, "LogPath"));
                        if (File.Exists(logPath + @"\" + @"Langnew.txt"))
                        {
                            xmlFilename = logPath + @"\" + @"Langnew.txt";
                        }
                        else if (File.Exists(Application.StartupPath + @"\" + @"Lang.xml"))
                        {
                            xmlFilename = Application.StartupPath + @"\" + @"Lang.xml";
                        }
                        else
                        {
                            if (!bNewLangFileMissing)
                            {
                                MessageBox.Show(Application.StartupPath + @"\" + @"Lang.xml" + " NOT FOUND!!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
                                bNewLangFileMissing = true;
                            }

                            return;
                        }

                        newLangDataSet = new DataSet();
                        newLangDataSet.ReadXml(xmlFilename);
                    }

                    if (StrWrite is object)
                    {
                        newLangDataSet.Tables[0].DefaultView.RowFilter = @"Code_ID ='" + EscapeFilterValue(StrWrite) + "'";
                        if (newLangDataSet.Tables[0].DefaultView.Count == 0)
                        {
                            // The new row puts the key in all three columns as a placeholder for
                            // the English and Hebrew text.
                            var dvRow = newLangDataSet.Tables[0].DefaultView.AddNew();
                            dvRow[0] = StrWrite;
                            dvRow[1] = StrWrite;
                            dvRow[2] = StrWrite;
                            dvRow.EndEdit();
                            dvRow = null;
                            logPath = Conversions.ToString(ReadRegistry(Registry.CurrentUser, sMelvoTixPathKeyC5CU, "LogPath"));
                            // The whole dataset is written as XML without a schema, despite the
                            // .txt extension, and LogPath is read again on each write.
                            newLangDataSet.WriteXml(logPath + @"\" + @"Langnew.txt", XmlWriteMode.IgnoreSchema);
                        }
                    }
                }
                catch (Exception ex)
                {
                    Interaction.MsgBox(ex.ToString(), MsgBoxStyle.OkOnly, null);
                }
            }
            catch (Exception ex)
            {
                Interaction.MsgBox(ex.ToString(), MsgBoxStyle.OkOnly, null);
            }
        }

        /// <summary>
        /// Turns any exception from the registry read into a null result.
        /// </summary>
        public static object ReadRegistry(RegistryKey ParentKey, string SubKey, string ValueName)
        {
            object functionReturnValue;
            try
            {
                functionReturnValue = ReadFromRegistry(ParentKey, SubKey, ValueName);
            }
            catch (Exception ex)
            {
                functionReturnValue = null;
            }

            return functionReturnValue;
        }

        private class Win32Registration
        {
            public Win32Registration() : base()
            {
            }
        }

        private static object ReadFromRegistry(RegistryKey ParentKey, string SubKey, string ValueName)
        {
            object result = default;
            RegistryKey oRegistryKey = null;
            try
            {
                // Opens the key read-only and creates it when it is absent, so reading a value can
                // leave an empty subkey behind; a missing value yields null.
                oRegistryKey = ParentKey.OpenSubKey(SubKey, false);
                if (oRegistryKey is null)
                    oRegistryKey = ParentKey.CreateSubKey(SubKey);
                result = RuntimeHelpers.GetObjectValue(oRegistryKey.GetValue(ValueName));
            }
            catch (ArgumentNullException ex)
            {
            }
            catch (ArgumentException ex)
            {
                Interaction.MsgBox("Error occurs in ReadRegistry" + ex.ToString(), MsgBoxStyle.OkOnly, null);
            }
            catch (Exception ex)
            {
                Interaction.MsgBox("Error occurs in ReadRegistry" + ex.ToString(), MsgBoxStyle.OkOnly, null);
            }
            finally
            {
                oRegistryKey.Close();
                oRegistryKey = null;
            }
            return result;
        }
    }
}
