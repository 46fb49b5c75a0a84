/*
 * Static helpers that keep an XML document as text in a string or StringBuilder. Each call parses
 * the input into a fresh XmlDocument, reads or changes it, and returns the re-serialized markup,
 * so no parsed state is kept between calls. Callers pass each returned text into the next call.
 * Most methods report failure through their return value (an empty string or builder, 0, false or
 * a negative count) instead of throwing. Numbered records named Name__NN are written by
 * Xml_BuildXmlDocFromCDataArrayList and read back by the fetch and count methods, with their CDATA
 * holding Base64 of Encoding.Default bytes; files enter through the load methods and leave through
 * the save methods.
 */
using System;
using System.IO;
using System.Text;
using System.Xml;
using System.Collections;

namespace quarodor
{
    /**
    * Functions from here on handle Xml files
    */
    public class cMyXmlFunctions
    {
        //MEMBER VARIABLES
        public static string strRootTagOpen = "<QUARODOR>";
        public static string strRootTagClose = "</QUARODOR>";

        /**
        *    Xml - FUNCTIONS
        */
        public static string Xml_BuildFreshNewXmlString()
        {
            string strXml = "";

            // With the default tags the result is the declaration followed by
            // "<QUARODOR></QUARODOR>", an empty root that the insert methods can append to.
            strXml = "<?xml version=\"1.0\" encoding=\"UTF-8\"?>" + strRootTagOpen + strRootTagClose;

            return strXml;
        }

        /// <summary>
        /// Reads and parses the file at strXmlFilePath and returns its markup in a new
        /// StringBuilder. A missing file, an unreadable file and malformed content all end in the
        /// catch and give an empty builder, so callers can only test for Length 0, not for the
        /// cause.
        /// </summary>
        public static StringBuilder Xml_LoadXmlFileIntoBuffer(string strXmlFilePath)
        {
            StringBuilder strbReturn = new StringBuilder("");

            try
            {
                XmlDocument xmlDoc = new XmlDocument();
                // With no resolver the parser does not fetch external resources, such as a DTD or
                // external entities that the file refers to.
                xmlDoc.XmlResolver = null;
                xmlDoc.Load(strXmlFilePath);
                // The document's InnerXml includes the XML declaration when the file has one, and
                // it is re-serialized, so formatting can differ from the bytes on disk.
                strbReturn.Insert(0, xmlDoc.InnerXml);
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }

            return strbReturn;
        }

        /// <summary>
        /// Same steps as Xml_LoadXmlFileIntoBuffer, but returns a string, "" on any failure.
        /// </summary>
        public static string Xml_LoadXmlFileIntoBufferString(string strXmlFilePath)
        {
            try
            {
                XmlDocument xmlDoc = new XmlDocument();
                xmlDoc.XmlResolver = null;
                xmlDoc.Load(strXmlFilePath);

                return xmlDoc.InnerXml;
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// Parses strbInput and writes it to strXmlFilePath, returning 1 on success and 0 if
        /// parsing, opening or writing fails.
        /// </summary>
        public static int Xml_SaveStringDataToXmlFile(StringBuilder strbInput, string strXmlFilePath)
        {
            int intReturn = 0;
            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                // The parse runs before the stream is opened, so malformed input returns 0 without
                // creating or truncating the target file.
                xmlDoc.LoadXml(strbInput.ToString());
                // Set after LoadXml, so it has no effect on how the input was parsed; it affects
                // Save, which indents the written output when whitespace is not preserved.
                xmlDoc.PreserveWhitespace = false;
                // FileMode.Create empties an existing file or makes a new one, and FileShare.None
                // keeps other opens out until Close.
                FileStream f = new FileStream(strXmlFilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.None);
                xmlDoc.Save(f);
                f.Flush();
                f.Close();
                f.Dispose();
                f = null;
                xmlDoc = null;
                // Reached only when the parse, the open and the save all succeeded.
                intReturn = 1;
            }
            catch (Exception)
            {
                intReturn = 0;
            }

            return intReturn;
        }

        /// <summary>
        /// String overload with the same steps and the same 1 or 0 result.
        /// </summary>
        public static int Xml_SaveStringDataToXmlFile(string strInput, string strXmlFilePath)
        {
            int intReturn = 0;
            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strInput);
                xmlDoc.PreserveWhitespace = false;
                FileStream f = new FileStream(strXmlFilePath, FileMode.Create, FileAccess.ReadWrite, FileShare.None);
                xmlDoc.Save(f);
                f.Flush();
                f.Close();
                f.Dispose();
                f = null;
                xmlDoc = null;
                intReturn = 1;
            }
            catch (Exception)
            {
                intReturn = 0;
            }

            return intReturn;
        }

        /// <summary>
        /// Appends one root child per name and value pair in args and returns the grown document.
        /// It returns "" when strXmlInput does not parse or args is empty, so an empty args does
        /// not echo the input back.
        /// </summary>
        public static string Xml_AddPropertyToXmlString(string strXmlInput, params string[] args)
        {
            StringBuilder strbReturn = new StringBuilder(strXmlInput);

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbReturn) == false)   return "";

            if (strXmlInput.Length <= 0)
                return "";
            int intTotalArgs = args.Length;
            int i = 0;

            if (intTotalArgs <= 0)
                return "";

            // Each pass consumes two arguments, a name then a value, and adds them to the result
            // of the pass before; a last name without a value is left out.
            for (i = 0; i + 1 < intTotalArgs; i++)
            {
                string varPropertyElementName = args[i];
                i++;
                string varPropertyElementValue = args[i];
                // Example: args ("Name","Bob","Age","7") gives two passes, with i at 0 and then 2,
                // appending <Name>Bob</Name> and then <Age>7</Age> at the end of the root. If one
                // pass fails, for instance on an illegal element name, the insert returns an empty
                // builder. The next pass rejects it as invalid, and the method ends with "".
                strbReturn = Xml_InsertPrimaryElementToXmlString(strbReturn, varPropertyElementName, varPropertyElementValue);
            }

            return strbReturn.ToString();
        }

        /// <summary>
        /// Parses strbInput, appends &lt;strElementName&gt;strElementValue&lt;/strElementName&gt;
        /// as the last child of the root element, and returns the re-serialized document in a new
        /// builder, leaving strbInput as it was. Invalid input, an illegal element name or any
        /// other failure gives an empty builder.
        /// </summary>
        public static StringBuilder Xml_InsertPrimaryElementToXmlString(StringBuilder strbInput, string strElementName, string strElementValue)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strbInput.ToString());

                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                // create the new record element with its target value in it
                XmlElement xmlelemToAdd = xmlDocToBuild.CreateElement(strElementName);
                // InnerText stores the value as text, so "a<b" is escaped in the output as
                // "a&lt;b" and is never parsed as markup.
                xmlelemToAdd.InnerText = strElementValue;

                // Each call appends after the existing children, so repeated calls keep their
                // calling order in the document.
                xmlnodeRoot.AppendChild(xmlelemToAdd);

                strbReturn.Insert(0, xmlDocToBuild.InnerXml);

                xmlDocToBuild = null;
                return strbReturn;
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }
        }
        /// <summary>
        /// String overload of the method above; it returns "" on invalid input or failure.
        /// </summary>
        public static string Xml_InsertPrimaryElementToXmlString(string strInput, string strElementName, string strElementValue)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strInput);

                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                // create the new record element with its target value in it
                XmlElement xmlelemToAdd = xmlDocToBuild.CreateElement(strElementName);
                xmlelemToAdd.InnerText = strElementValue;

                xmlnodeRoot.AppendChild(xmlelemToAdd);

                return xmlDocToBuild.InnerXml;
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// Appends an element named strElementName to the root, holding strCData as a raw CDATA
        /// section. There is no Base64 step, unlike the nested CDATA helpers below, so pair it with
        /// Xml_GetCData for reading.
        /// </summary>
        public static string Xml_InsertCDataPrimaryElementToXmlString(string strInput, string strElementName, string strCData)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strInput);

                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                // create the new record element with its target value in it
                XmlElement xmlelemToAdd = xmlDocToBuild.CreateElement(strElementName);
                xmlnodeRoot.AppendChild(xmlelemToAdd);

                // insert cdata inside this record element
                XmlCDataSection xmlelemToAdd2 = xmlDocToBuild.CreateCDataSection(strCData);
                xmlelemToAdd.AppendChild(xmlelemToAdd2);

                return xmlDocToBuild.InnerXml;
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// Finds the first node matched by strElementName, read as an XPath relative to the root.
        /// It appends a new strCDataElementName element to that node, holding strCData as
        /// Encoding.Default bytes in Base64. If nothing matches, appending to the null node throws
        /// and the method returns "".
        /// </summary>
        public static string Xml_InsertCDataElementIntoPrimaryElementInXmlString(string strInput, string strElementName, string strCDataElementName, string strCData)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strInput);

                XmlNode xmlNodeRoot = xmlDocToBuild.DocumentElement;

                // A plain name selects only direct children of the root, and the first one wins
                // when the name repeats.
                XmlNode xmlNodeParent = xmlNodeRoot.SelectSingleNode(strElementName);

                // create the new record element with its target value in it
                XmlElement xmlelemToAdd = xmlDocToBuild.CreateElement(strCDataElementName);
                xmlNodeParent.AppendChild(xmlelemToAdd);

                // insert cdata inside this record element
                string strCDataEncodedAndChecked = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes(strCData));

                // Base64 uses only letters, digits, '+', '/' and '=', so the section can never
                // contain "]]>". For example, "Hi" is stored as "SGk=". Reading the value back
                // needs the same Encoding.Default, which depends on the platform;
                // Xml_GetCDataFromElementInPrimaryElement uses it.
                XmlCDataSection xmlelemToAdd2 = xmlDocToBuild.CreateCDataSection(strCDataEncodedAndChecked);

                xmlelemToAdd.AppendChild(xmlelemToAdd2);

                return xmlDocToBuild.InnerXml;
            }
            catch (Exception)
            {
                return "";
            }
        }

        /// <summary>
        /// Reverse of the method above: it finds strElementName under the root, then
        /// strCDataElementName under that, Base64-decodes the CDATA in the first child node, and
        /// turns the bytes back into text with Encoding.Default.
        /// </summary>
        public static string Xml_GetCDataFromElementInPrimaryElement(string strInput, string strElementName, string strCDataElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            string strReturn = "";

            try
            {
                XmlDocument xmlDoc = new XmlDocument();
                xmlDoc.LoadXml(strInput);
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                // first fetch the set of elements within the target PrimaryElement (this contains the secondary elements
                XmlNode xmlNodeParentEntry = xmlnodeRoot.SelectSingleNode(strElementName);
                // The two not-found results are fixed marker texts, not "", so callers must
                // compare against these exact strings to tell a missing tag from real data.
                if (xmlNodeParentEntry == null) return "PRIMARY ELEMENT TAG NOT FOUND";

                // then fetch the target secondary element from the set
                XmlNode xmlNodeTargetElementEntry = xmlNodeParentEntry.SelectSingleNode(strCDataElementName);
                if (xmlNodeTargetElementEntry == null) return "CDATA ELEMENT TAG NOT FOUND";

                // then fetch the cdata of the target element
                XmlNode xmlnodeChild = xmlNodeTargetElementEntry.ChildNodes[0];
                // Only the first child is examined. An empty element, where index 0 yields no
                // node, or one whose first child is plain text falls through to the final "".
                if (xmlnodeChild is XmlCDataSection)
                {
                    XmlCDataSection xmlcdataEntry = xmlnodeChild as XmlCDataSection;
                    // Content that is not valid Base64 throws FormatException here, and the catch
                    // turns it into "".
                    byte[] thedecodeofbyte = Convert.FromBase64String(xmlcdataEntry.Value);
                    strReturn = System.Text.Encoding.Default.GetString(thedecodeofbyte);
                    return strReturn;
                }
            }
            catch (Exception)
            {
                return "";
            }

            return "";
        }

        /// <summary>
        /// Reads the records written by Xml_BuildXmlDocFromCDataArrayList. For each i from
        /// intInitialIndex it looks up the root child strElementName__NN, takes its
        /// strCDataElementName child, and adds the decoded CDATA text to the list. Unparseable
        /// input or an empty root gives an empty list, never null.
        /// </summary>
        public static ArrayList Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(string strInput, string strElementName, string strCDataElementName, int intInitialIndex)
        {
            ArrayList arrayCData_ListFetched = new ArrayList();
            string strCDataFound = "";

            XmlDocument xmlDoc = new XmlDocument();
            // There is no Xml_IsValidXmlString call here; the LoadXml failure is the validity
            // check.
            try { xmlDoc.LoadXml(strInput); }
            catch (Exception) { return arrayCData_ListFetched; }		// return empty array list

            XmlNode xmlNodeWorkElement;

            XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

            // first check first primary element clone % clones exist
            XmlNodeList allElements = xmlDoc.DocumentElement.GetElementsByTagName("*");

            if (allElements == null)
                return arrayCData_ListFetched;	// return empty array list
            // allElements counts every element below the root, so a root with no children gives 0
            // and the empty list.
            if (allElements.Count <= 0)
                return arrayCData_ListFetched;	// return empty array list

            // Counting starts at intInitialIndex and stops at the first missing number, so with
            // Note__01, Note__02 and Note__04 and a start of 1 only the first two are read. The
            // bound is the start plus the count of all descendant elements, child elements
            // included, so it only caps the loop and never ends it before a gap does.
            int i = intInitialIndex;		// start from the number where the first contact element clone is (i.e. usually of initial index 1)
            while (i < intInitialIndex + allElements.Count)
            {
                // first fetch the set of elements within the target PrimaryElement (this contains the secondary elements
                xmlNodeWorkElement = xmlnodeRoot.SelectSingleNode(strElementName + "__" + i.ToString("D2"));

                // "D2" pads to two digits, so an i of 3 with "Contact" looks up "Contact__03",
                // while 100 gives "Contact__100". The lookup matches only direct children of the
                // root, unlike Xml_CountPrimaryElementClonesExistInXmlString, which searches the
                // whole document.
                if (xmlNodeWorkElement == null)
                {
                    break;
                }

                // then fetch the target secondary element from the set
                XmlNode xmlNodeTargetElementEntry = xmlNodeWorkElement.SelectSingleNode(strCDataElementName);
                // A numbered element without the CDATA child adds nothing to the list but does not
                // end the loop, so the list can be shorter than the run of numbers found.
                if (xmlNodeTargetElementEntry == null)
                {
                }
                else
                {
                    // then fetch the cdata of the target element
                    XmlNode xmlnodeChild = xmlNodeTargetElementEntry.ChildNodes[0];
                    // As in the single getter, only a CDATA first child is decoded; a text first
                    // child is skipped without notice.
                    if (xmlnodeChild is XmlCDataSection)
                    {
                        strCDataFound = "";
                        XmlCDataSection xmlcdataEntry = xmlnodeChild as XmlCDataSection;

                        // This decode is not inside a try, so content that is not Base64 raises
                        // FormatException to the caller instead of giving a shorter list.
                        byte[] thedecodeofbyte = Convert.FromBase64String(xmlcdataEntry.Value);
                        strCDataFound = System.Text.Encoding.Default.GetString(thedecodeofbyte);
                        arrayCData_ListFetched.Add(strCDataFound);
                    }
                }

                ++i;
            }

            return arrayCData_ListFetched;
        }

        /// <summary>
        /// Builds a new document from scratch. For each string in CDataArray, in order, it adds a
        /// root child strElementName__NN numbered from intInitialNumber, holding one
        /// strCDataElementName element whose CDATA is that string as Encoding.Default bytes in
        /// Base64. A null or empty list gives "".
        /// </summary>
        public static string Xml_BuildXmlDocFromCDataArrayList(string strElementName, string strCDataElementName, ArrayList CDataArray, int intInitialNumber)
        {
            if (CDataArray == null) return "";
            if (CDataArray.Count <= 0) return "";

            string strBuildNewXmlDoc = "";
            string strCDataToUse = "";

            int i = intInitialNumber;
            int j = 0;

            // start with a fresh xml string
            strBuildNewXmlDoc = quarodor.cMyXmlFunctions.Xml_BuildFreshNewXmlString();

            // then build the new xml string, appending all the cdata elements from the passed cdata array
            XmlDocument xmlDocToBuild = new XmlDocument();
            try { xmlDocToBuild.LoadXml(strBuildNewXmlDoc); }
            catch (Exception) { return ""; }

            XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

            for (j = 0; j < CDataArray.Count; j++)
            {
                // create the new record element with its target value in it
                XmlElement xmlelemToAdd = null;
                // Example: with "Contact", "Data", the list {"a","b"} and a start of 1, the root
                // gets <Contact__01><Data><![CDATA[YQ==]]></Data></Contact__01> followed by
                // <Contact__02><Data><![CDATA[Yg==]]></Data></Contact__02>.
                // Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements with a start of 1 reads
                // this back as {"a","b"}.
                xmlelemToAdd = xmlDocToBuild.CreateElement(strElementName + "__" + i.ToString("D2"));
                xmlelemToAdd.InnerText = "";
                xmlnodeRoot.AppendChild(xmlelemToAdd);

                XmlElement xmlelemToAddCDataElement = xmlDocToBuild.CreateElement(strCDataElementName);
                xmlelemToAdd.AppendChild(xmlelemToAddCDataElement);

                // The cast requires each item to be a string, and any other type throws
                // InvalidCastException. A null item makes GetBytes throw ArgumentNullException.
                // Both happen outside a try and reach the caller.
                strCDataToUse = Convert.ToBase64String(System.Text.Encoding.Default.GetBytes((string)CDataArray[j]));
                XmlCDataSection xmlcdataCData_record = xmlDocToBuild.CreateCDataSection(strCDataToUse);
                xmlelemToAddCDataElement.AppendChild(xmlcdataCData_record);

                // increase contact number for next "<Contact__NN>"
                i++;
            }
            // The start number used here must match the intInitialIndex later given to the fetch
            // and count methods; otherwise reading stops at the first name and returns nothing.
            return xmlDocToBuild.InnerXml;
        }

        /// <summary>
        /// Removes the first element named strElementName in document order, found at any depth,
        /// and returns the re-serialized document. With no match, the same content comes back.
        /// </summary>
        public static StringBuilder Xml_DeleteFirstPrimaryElementFromXmlString(StringBuilder strbInput, string strElementName)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            try
            {
                XmlDocument xmlDocToLoad = new XmlDocument();
                xmlDocToLoad.LoadXml(strbInput.ToString());

                XmlNode xmlnodeRoot = xmlDocToLoad.DocumentElement;

                // GetElementsByTagName searches every descendant of the document, the root
                // included, not only the root's children.
                XmlNodeList xmlnodelistEntryToRemove = xmlDocToLoad.GetElementsByTagName(strElementName);
                if (xmlnodelistEntryToRemove.Count > 0)
                {
                    xmlnodelistEntryToRemove[0].RemoveAll();
                    // RemoveChild on the root succeeds only when that first match is a direct
                    // child of the root. A deeper first match throws, and the catch returns an
                    // empty builder. RemoveAll first clears the node's children and attributes.
                    xmlnodeRoot.RemoveChild(xmlnodelistEntryToRemove[0]);
                }

                strbReturn.Insert(0, xmlDocToLoad.InnerXml);
                xmlDocToLoad = null;

                return strbReturn;
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }
        }

        /// <summary>
        /// Sets the text of the first node matched by strElementName (an XPath relative to the
        /// root) and replaces all of its children, CDATA included, with one text node. A missing
        /// node makes the assignment throw and yields an empty builder.
        /// </summary>
        public static StringBuilder Xml_UpdateValueInPrimaryElement(StringBuilder strbInput, string strElementName, string strNewValue)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            try
            {
                // XmlDataDocument derives from XmlDocument, so loading and InnerXml behave as in
                // the other methods.
                XmlDataDocument xmlDocToLoad = new XmlDataDocument();
                xmlDocToLoad.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDocToLoad.DocumentElement;

                XmlNode xmlnodeElementToUpdate = xmlnodeRoot.SelectSingleNode(strElementName);
                xmlnodeElementToUpdate.InnerText = strNewValue;


                strbReturn.Insert(0, xmlDocToLoad.InnerXml);
                xmlDocToLoad = null;
                return strbReturn;
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }
        }

        /// <summary>
        /// Returns true when at least one element named strElementName exists at any depth, the
        /// root included.
        /// </summary>
        public static bool Xml_CheckPrimaryElementExistsInXmlString(StringBuilder strbInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return false;

            XmlDocument xmlDocToCheck = new XmlDocument();
            // LoadXml is outside a try because the check above has already parsed this same text
            // without error.
            xmlDocToCheck.LoadXml(strbInput.ToString());

            XmlNode xmlnodeRoot = xmlDocToCheck.DocumentElement;

            XmlNodeList xmlnodelistContactEntry = xmlDocToCheck.GetElementsByTagName(strElementName);

            if (xmlnodelistContactEntry.Count > 0) return true;

            return false;
        }
        /// <summary>
        /// String overload. It skips the validity check and returns false when the parse fails,
        /// which includes empty text.
        /// </summary>
        public static bool Xml_CheckPrimaryElementExistsInXmlString(string strInput, string strElementName)
        {
            XmlDocument xmlDocToCheck = new XmlDocument();
            try { xmlDocToCheck.LoadXml(strInput); }
            catch (Exception)
            {
                return false;
            }

            XmlNode xmlnodeRoot = xmlDocToCheck.DocumentElement;

            XmlNodeList xmlnodelistContactEntry = xmlDocToCheck.GetElementsByTagName(strElementName);

            if (xmlnodelistContactEntry.Count > 0) return true;

            return false;
        }

        // retrieves the number of elements where the name is progressively represented (e.g. "<Contact__00>, <Contact__01>, <Contact__02>" )
        // intInitialIndex is the first one to start counting from (normally it is 1)
        public static int Xml_CountPrimaryElementClonesExistInXmlString(string strInput, string strElementName, int intInitialIndex)
        {
            // Returns -2 for a negative start, -1 for input that does not parse, and otherwise the
            // number of consecutive strElementName__NN elements from intInitialIndex upward. Names
            // are matched anywhere in the document.
            if (intInitialIndex < 0)
                return -2;

            int i = intInitialIndex;

            XmlDocument xmlDoc = new XmlDocument();
            try
            {
                xmlDoc.LoadXml(strInput);
            }
            catch (Exception)
            {
                return -1;
            }
            XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

            while (true)
            {
                // fetch the set of elements within the target PrimaryElement (this contains the secondary elements
                XmlNodeList xmlnodelistClone = null;
                xmlnodelistClone = xmlDoc.GetElementsByTagName(strElementName + "__" + i.ToString("D2"));

                // Duplicates of one number count once, since only Count > 0 is tested for each
                // number.
                if (xmlnodelistClone.Count > 0)
                {
                    i++;
                }
                else
                {
                    // With a start of 0, finding __00 to __04 leaves i at 5 and returns 5. With a
                    // start of 3, finding __03 to __05 leaves i at 6 and returns 3, the number of
                    // elements found.
                    if (i > intInitialIndex)                // that means there is at least one element 
                    {
                        // For a start of 0 both branches compute i minus 0, so they return the
                        // same value.
                        if (intInitialIndex == 0)
                            return i;                // start with 0 as initial index, so that means elements of count 0 if element of count n is found                                                                                  
                        else
                            return i - intInitialIndex;   // start with any other number as initial index: the elements found from it
                    }
                    else
                    {
                        return 0;
                    }
                }
            }
        }

        /// <summary>
        /// Reports whether strbInput parses as a complete XML document; empty text is false without
        /// a parse. A null argument is not accepted, since Length is read before the try.
        /// </summary>
        public static bool Xml_IsValidXmlString(StringBuilder strbInput)
        {
            if (strbInput.Length <= 0)
                return false;

            try
            {
                XmlDocument xmldoc = new XmlDocument();
                xmldoc.LoadXml(strbInput.ToString());

                xmldoc = null;
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// String overload with the same rules: empty text is false, and Length is read before the
        /// try.
        /// </summary>
        public static bool Xml_IsValidXmlString(string strInput)
        {
            if (strInput.Length <= 0)
                return false;

            try
            {
                XmlDocument xmldoc = new XmlDocument();
                xmldoc.LoadXml(strInput);

                xmldoc = null;
            }
            catch (Exception)
            {
                return false;
            }

            return true;
        }

        // counts how many elements have the same name  
        public static int Xml_CountSamePrimaryElementsFromXmlString(StringBuilder strbInput, string strElementName)
        {
            // Returns -1 when the input does not parse, and otherwise the number of elements named
            // strElementName at any depth, the root included; 0 when there are none.
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return -1;

            try
            {
                XmlDocument xmlDocToCount = new XmlDocument();
                xmlDocToCount.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDocToCount.DocumentElement;

                // The list is never null, so the zero case goes to the return 0 below.
                XmlNodeList xmlnodelistElement = xmlDocToCount.GetElementsByTagName(strElementName);

                if (xmlnodelistElement.Count > 0) return xmlnodelistElement.Count;

                return 0;
            }
            catch (Exception)
            {
                return 0;
            }
        }

        // fetches the value of an element whose name is known
        // example input: 
        // <INPUT_PROPERTY_NAME>pkey</INPUT_PROPERTY_NAME>	element value output: "pkey"
        public static string FindPrimaryElementValueInXmlString(string strXmlInput, string strElementName)
        {
            // Wrapping the text in new StringBuilders selects the builder overloads, and the text
            // is parsed three times: validity, existence, then the read. A null string becomes an
            // empty builder and so gives "".
            string strElementValueReturned = "";

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(new StringBuilder(strXmlInput)) == false)
                return "";

            if (quarodor.cMyXmlFunctions.Xml_CheckPrimaryElementExistsInXmlString(new StringBuilder(strXmlInput), strElementName))
            {
                strElementValueReturned = quarodor.cMyXmlFunctions.Xml_GetSingleFirstPrimaryElementInnerText(
                                    new StringBuilder(strXmlInput),
                                    strElementName
                                );
            }
            else
            {
                return "";
            }

            return strElementValueReturned;
        }

        /// <summary>
        /// Returns the InnerText of the first element named strElementName anywhere in the
        /// document. That text joins all descendant text, so
        /// &lt;A&gt;x&lt;B&gt;y&lt;/B&gt;&lt;/A&gt; gives "xy". It returns "" when the input is
        /// invalid or nothing matches, so an empty element and a missing one look alike.
        /// </summary>
        public static string Xml_GetSingleFirstPrimaryElementInnerText(StringBuilder strbInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return "";

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());

                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNodeList xmlnodelistEntry = xmlDoc.GetElementsByTagName(strElementName);

                if (xmlnodelistEntry == null) return "";

                if (xmlnodelistEntry.Count > 0)
                {
                    return xmlnodelistEntry[0].InnerText;
                }
            }
            catch (Exception)
            {
                return "";

            }

            return "";
        }
        /// <summary>
        /// String overload with the same result and the same "" cases.
        /// </summary>
        public static string Xml_GetSingleFirstPrimaryElementInnerText(string strInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strInput);

                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNodeList xmlnodelistEntry = xmlDoc.GetElementsByTagName(strElementName);

                if (xmlnodelistEntry == null) return "";

                if (xmlnodelistEntry.Count > 0)
                {
                    return xmlnodelistEntry[0].InnerText;
                }
            }
            catch (Exception)
            {
                return "";
            }
            return "";
        }

        /// <summary>
        /// Returns the raw value of the CDATA section that is the first child of the node matched
        /// by strElementName (an XPath relative to the root). There is no Base64 decoding, so it
        /// pairs with Xml_InsertCDataPrimaryElementToXmlString. No match, or any other kind of
        /// first child, gives "".
        /// </summary>
        public static string Xml_GetCData(StringBuilder strbInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return "";

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                // first fetch  element (containing cdata)
                XmlNode xmlNodeElementEntry = xmlnodeRoot.SelectSingleNode(strElementName);

                if (xmlNodeElementEntry == null) return "";

                // then fetch the cdata of that element
                XmlNode xmlnodeChild = xmlNodeElementEntry.ChildNodes[0];

                if (xmlnodeChild is XmlCDataSection)
                {
                    XmlCDataSection xmlcdataEntry = xmlnodeChild as XmlCDataSection;

                    return xmlcdataEntry.Value;
                }
            }
            catch (Exception)
            {
                return "";
            }

            return "";
        }
        /// <summary>
        /// String overload with the same lookup and no decoding.
        /// </summary>
        public static string Xml_GetCData(string strInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return "";

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strInput);
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                // first fetch xml element (containing cdata)
                XmlNode xmlNodeElementEntry = xmlnodeRoot.SelectSingleNode(strElementName);

                if (xmlNodeElementEntry == null) return "";

                // then fetch the cdata of that xml element
                XmlNode xmlnodeChild = xmlNodeElementEntry.ChildNodes[0];

                if (xmlnodeChild is XmlCDataSection)
                {
                    XmlCDataSection xmlcdataEntry = xmlnodeChild as XmlCDataSection;

                    return xmlcdataEntry.Value;
                }
            }
            catch (Exception)
            {
                return "";
            }

            return "";
        }

        /// <summary>
        /// Like the inner-text getter, but returns the markup inside the first match, so
        /// &lt;A&gt;x&lt;B&gt;y&lt;/B&gt;&lt;/A&gt; gives "x&lt;B&gt;y&lt;/B&gt;".
        /// </summary>
        public static string Xml_GetSingleFirstPrimaryElementInnerXml(StringBuilder strbInput, string strElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return "";

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());

                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNodeList xmlnodelistEntry = xmlDoc.GetElementsByTagName(strElementName);

                if (xmlnodelistEntry.Count > 0)
                {
                    return xmlnodelistEntry[0].InnerXml;
                }
            }
            catch (Exception)
            {
                return "";
            }

            return "";
        }

        /// <summary>
        /// The attribute is created in xmlDoc, so elementname must belong to that same document, or
        /// Append throws and 0 is returned.
        /// </summary>
        public static int Xml_WritePrimaryElementOneAttribute(XmlDocument xmlDoc, System.Xml.XmlElement elementname, string strAttributeName, string strAttributeValue)
        {
            // Returns 1 once the attribute is appended and 0 otherwise. A document with no content
            // returns 0 before any attribute is created.
            if (xmlDoc == null) return 0;
            if (xmlDoc.InnerXml.Length <= 0)
                return 0;
            try
            {
                XmlAttribute xmlAttrib_ThisAttrib = xmlDoc.CreateAttribute(strAttributeName);
                xmlAttrib_ThisAttrib.Value = strAttributeValue;


                // If the element already has an attribute of this name, Append replaces it rather
                // than adding a second one. A null element throws here, which gives 0.
                elementname.Attributes.Append(xmlAttrib_ThisAttrib);
            }
            catch (Exception)
            {
                return 0;
            }

            return 1;
        }

        /// <summary>
        /// Sets the text of the first node at strPrimaryElementName/strChildElementName below the
        /// root, for example "Contact__01/Name". If nothing matches, the null node throws and an
        /// empty builder is returned.
        /// </summary>
        public static StringBuilder Xml_UpdatePrimaryElementChildElementValue(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName, string strChildElementValue)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodeChildElementToUpdate;

                // The two names are joined into one XPath, so either may hold further path steps
                // or predicates.
                xmlnodeChildElementToUpdate = xmlnodeRoot.SelectSingleNode(strPrimaryElementName + "/" + strChildElementName);
                xmlnodeChildElementToUpdate.InnerText = strChildElementValue;

                strbReturn.Insert(0, xmlDoc.InnerXml);
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }

            return strbReturn;
        }


        /// <summary>
        /// True when the XPath Primary/Child below the root selects any node. Invalid input or a
        /// malformed XPath gives false.
        /// </summary>
        public static bool Xml_CheckChildElementExistsInPrimaryElement(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return false;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodeChildElement;

                XmlNodeList xmlnodelistChildEntry = xmlnodeRoot.SelectNodes(strPrimaryElementName + "/" + strChildElementName);

                if (xmlnodelistChildEntry.Count > 0) return true;
            }
            catch (Exception)
            {
                return false;
            }

            return false;
        }


        /// <summary>
        /// Returns -1 for invalid input, and otherwise the number of nodes selected by
        /// Primary/Child below the root, or 0 when there are none or the XPath is malformed.
        /// Matches under every primary of that name count, so two &lt;Item&gt; each holding one
        /// &lt;Tag&gt; give 2.
        /// </summary>
        public static int Xml_CountSameChildElementsInPrimaryElement(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName)
        {
            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return -1;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodeChildElement;

                XmlNodeList xmlnodelistChildEntry = xmlnodeRoot.SelectNodes(strPrimaryElementName + "/" + strChildElementName);

                if (xmlnodelistChildEntry.Count > 0) return xmlnodelistChildEntry.Count;
            }
            catch (Exception)
            {
                return 0;
            }

            return 0;
        }


        public static StringBuilder Xml_GetChildElementInnerTextFromPrimaryElement(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodeChildElement;

                xmlnodeChildElement = xmlnodeRoot.SelectSingleNode(strPrimaryElementName + "/" + strChildElementName);

                // A missing match leaves a null node that throws here, so the caller gets an empty
                // builder, the same result as an empty child.
                strbReturn.Insert(0, xmlnodeChildElement.InnerText);
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }

            return strbReturn;
        }

        /// <summary>
        /// Same lookup as the method above, returning the child's markup instead of its text.
        /// </summary>
        public static StringBuilder Xml_GetChildElementInnerXmlFromPrimaryElement(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodeChildElement;

                xmlnodeChildElement = xmlnodeRoot.SelectSingleNode(strPrimaryElementName + "/" + strChildElementName);

                strbReturn.Insert(0, xmlnodeChildElement.InnerXml);
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }

            return strbReturn;
        }

        /// <summary>
        /// Removes the first child named strChildElementName from the first node matched by
        /// strPrimaryElementName under the root; other children and other primaries stay. If either
        /// lookup finds nothing, a null node throws and the result is an empty builder.
        /// </summary>
        public static StringBuilder Xml_DeleteChildElementFromPrimaryElement(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            XmlDocument xmlDoc = new XmlDocument();

            try
            {
                xmlDoc.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDoc.DocumentElement;

                XmlNode xmlnodePrimaryElement, xmlnodeChildElementToRemove;

                xmlnodePrimaryElement = xmlnodeRoot.SelectSingleNode(strPrimaryElementName);
                xmlnodeChildElementToRemove = xmlnodePrimaryElement.SelectSingleNode(strChildElementName);

                // forget about the value just remove all, including any sub-elements
                xmlnodeChildElementToRemove.RemoveAll(); ;

                // and now remove the child element from within its parent element
                xmlnodePrimaryElement.RemoveChild(xmlnodeChildElementToRemove);

                strbReturn.Insert(0, xmlDoc.InnerXml);
            }
            catch (Exception)
            {
                strbReturn.Insert(0, "");
                return strbReturn;
            }

            return strbReturn;
        }

        /**
        * * * * * * * 
        * ... New Subroutines to insert Xml data in the spirit of function Xml_InsertPrimaryElementToXmlString
        * ... but for child elements
        */
        public static StringBuilder Xml_AddNewChildElementInPrimaryElementWithValue(StringBuilder strbInput, string strPrimaryElementName, string strChildElementName, string strChildElementValue)
        {
            // Finds the first element named strPrimaryElementName at any depth and appends a new
            // text child to it. With no such element, or on failure, the builder comes back empty
            // instead of holding a copy of the input.
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                XmlNodeList xmlnodeParentElementList = xmlDocToBuild.GetElementsByTagName(strPrimaryElementName);
                if (xmlnodeParentElementList.Count > 0)
                {
                    // create the new element with its target value in it
                    XmlNode xmlnodeToAdd = xmlDocToBuild.CreateElement(strChildElementName);
                    xmlnodeToAdd.InnerText = strChildElementValue;

                    // The new child goes after any existing children of that first match; later
                    // matches are left alone.
                    xmlnodeParentElementList[0].AppendChild(xmlnodeToAdd);

                    strbReturn.Insert(0, xmlDocToBuild.InnerXml);

                    xmlDocToBuild = null;
                }
            }
            catch (Exception)
            {
                return strbReturn;
            }

            return strbReturn;
        }
        /// <summary>
        /// String overload with the same rules, returning "" when there is no such element or on
        /// failure.
        /// </summary>
        public static string Xml_AddNewChildElementInPrimaryElementWithValue(string strInput, string strPrimaryElementName, string strChildElementName, string strChildElementValue)
        {
            string strReturn = "";

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return strReturn;

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strInput);
                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                XmlNodeList xmlnodeParentElementList = xmlDocToBuild.GetElementsByTagName(strPrimaryElementName);
                if (xmlnodeParentElementList.Count > 0)
                {
                    // create the new element with its target value in it
                    XmlNode xmlnodeToAdd = xmlDocToBuild.CreateElement(strChildElementName);
                    xmlnodeToAdd.InnerText = strChildElementValue;

                    xmlnodeParentElementList[0].AppendChild(xmlnodeToAdd);

                    strReturn = xmlDocToBuild.InnerXml;

                    xmlDocToBuild = null;
                }
            }
            catch (Exception)
            {
                return strReturn;
            }

            return strReturn;
        }

        /// <summary>
        /// Goes one level further. Under the first strPrimaryElementName element anywhere in the
        /// document, it selects the first strParentChildElementName and appends the new child
        /// there. A missing parent child throws on the null node, and an empty builder is returned.
        /// </summary>
        public static StringBuilder Xml_AddNewChildElementInParentChildElementInPrimaryElementWithValue(StringBuilder strbInput, string strPrimaryElementName, string strParentChildElementName, string strChildElementName, string strChildElementValue)
        {
            StringBuilder strbReturn = new StringBuilder("");

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strbInput) == false)
                return strbReturn;

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strbInput.ToString());
                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                XmlNodeList xmlnodeParentElementList = xmlDocToBuild.GetElementsByTagName(strPrimaryElementName);
                if (xmlnodeParentElementList.Count > 0)
                {
                    XmlNode xmlnodeParentElementChildToToUse = xmlnodeParentElementList[0].SelectSingleNode(strParentChildElementName);

                    // create the new element with its target value in it
                    XmlNode xmlnodeToAdd = xmlDocToBuild.CreateElement(strChildElementName);
                    xmlnodeToAdd.InnerText = strChildElementValue;

                    xmlnodeParentElementChildToToUse.AppendChild(xmlnodeToAdd);

                    strbReturn.Insert(0, xmlDocToBuild.InnerXml);

                    xmlDocToBuild = null;
                }
            }
            catch (Exception)
            {
                return strbReturn;
            }

            return strbReturn;
        }
        /// <summary>
        /// String overload of the method above, returning "" in the same cases.
        /// </summary>
        public static string Xml_AddNewChildElementInParentChildElementInPrimaryElementWithValue(string strInput, string strPrimaryElementName, string strParentChildElementName, string strChildElementName, string strChildElementValue)
        {
            string strReturn = "";

            if (quarodor.cMyXmlFunctions.Xml_IsValidXmlString(strInput) == false)
                return strReturn;

            try
            {
                XmlDocument xmlDocToBuild = new XmlDocument();
                xmlDocToBuild.LoadXml(strInput);
                XmlNode xmlnodeRoot = xmlDocToBuild.DocumentElement;

                XmlNodeList xmlnodeParentElementList = xmlDocToBuild.GetElementsByTagName(strPrimaryElementName);
                if (xmlnodeParentElementList.Count > 0)
                {
                    XmlNode xmlnodeParentElementChildToToUse = xmlnodeParentElementList[0].SelectSingleNode(strParentChildElementName);

                    // create the new element with its target value in it
                    XmlNode xmlnodeToAdd = xmlDocToBuild.CreateElement(strChildElementName);
                    xmlnodeToAdd.InnerText = strChildElementValue;

                    xmlnodeParentElementChildToToUse.AppendChild(xmlnodeToAdd);

                    strReturn = xmlDocToBuild.InnerXml;

                    xmlDocToBuild = null;
                }
            }
            catch (Exception)
            {
                return strReturn;
            }

            return strReturn;
        }
        /**
        * * * * * * * 
        */


        // creates an empty Xml document
    public static bool CreateEmptyXmlFile(string FileFullPath)
    {
        // Creates the file or truncates it to zero bytes, with no root element, so
        // Xml_LoadXmlFileIntoBuffer fails to parse it and returns empty. Saving
        // Xml_BuildFreshNewXmlString with Xml_SaveStringDataToXmlFile gives a loadable file
        // instead. A null path throws on Length.
        if (FileFullPath.Length <= 0)
        {
            return false;
        }
        System.IO.FileInfo file = new System.IO.FileInfo(FileFullPath);
        // Exceptions from Create, such as a bad path or denied access, are not caught here.
        System.IO.FileStream stream = file.Create();
        // Closing releases the handle, so a later save that opens the file with FileShare.None is
        // not blocked by this call.
        stream.Close();
        stream = null;
        file = null;
        return true;
    }

    public static bool FileExists(string strFilePath)
    {
        // File.Exists returns false for a missing file, and also for a null, empty or invalid
        // path, a directory, or a path the caller cannot access.
        if (System.IO.File.Exists(strFilePath)) return true;

        return false;
    }
    }
}
