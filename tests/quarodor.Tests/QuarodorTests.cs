/*
 * Tests that the XML helpers round-trip card and answer records through strings and temp files,
 * that default titles are right at each range border, and that bad input gives empty or zero
 * results. Each test builds its own XML string, so the tests share no state.
 */
using System.Collections;
using System.IO;
using quarodor;
using Xunit;

public class QuarodorTests
{
    // The shuffle table's export and import as FentaBex runs them: CARD__NN elements, CDATA fields, index base 0.
    [Fact]
    public void ShuffleTableXmlRoundTrip()
    {
        string xml = cMyXmlFunctions.Xml_BuildFreshNewXmlString();
        // Builds 82 elements CARD__00 to CARD__81; "D2" pads to two digits, matching the base 0
        // numbering the fetch reads in sequence.
        for (int i = 0; i < 82; i++)
        {
            string card = "CARD__" + i.ToString("D2");
            xml = cMyXmlFunctions.Xml_InsertPrimaryElementToXmlString(xml, card, "");
            // The card element has to exist before its CDATA children are added; the last test
            // shows an insert into a missing element yields "".
            xml = cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(xml, card, "CARDTITLE", CTarotCards.GetDefaultTarotCardTitleByCardNumber(i));
            // Card 5 gets an empty reading and the others non-ASCII text, so the round trip covers
            // empty CDATA and characters such as "–" and "ç".
            xml = cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(xml, card, "SHORTREADING1", i == 5 ? "" : "Reading " + i + " – ça");
        }
        string path = Path.GetTempFileName();
        // Save returns 1 here on success and 0 for malformed XML, as the failure test checks.
        Assert.Equal(1, cMyXmlFunctions.Xml_SaveStringDataToXmlFile(xml, path));
        string loaded = cMyXmlFunctions.Xml_LoadXmlFileIntoBufferString(path);
        File.Delete(path);

        ArrayList titles = cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(loaded, "CARD", "CARDTITLE", 0);
        ArrayList readings = cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(loaded, "CARD", "SHORTREADING1", 0);
        // List position equals card number, so titles[81] is the last card, which lies past 77 and
        // gets "Card 81".
        Assert.Equal(82, titles.Count);
        Assert.Equal("The Fool", titles[0]);
        Assert.Equal("Card 81", titles[81]);
        Assert.Equal("", readings[5]);
        Assert.Equal("Reading 7 – ça", readings[7]);
    }

    // The oracle answers' export and import: ANSRECORD__NN with ORACLEANSWERDATA, numbered from 1.
    [Fact]
    public void OracleAnswersXmlRoundTrip()
    {
        ArrayList answers = new ArrayList { "Yes", "No", "" };
        // Base 1 numbers the records from ANSRECORD__01, and the empty third answer must still
        // come back as its own entry.
        string xml = cMyXmlFunctions.Xml_BuildXmlDocFromCDataArrayList("ANSRECORD", "ORACLEANSWERDATA", answers, 1);
        Assert.Contains("<ANSRECORD__01>", xml);
        Assert.DoesNotContain("ANSRECORD__00", xml);
        Assert.Equal(answers, cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(xml, "ANSRECORD", "ORACLEANSWERDATA", 1));
        // Read from base 0 the numbering gap ends the list at once.
        Assert.Empty(cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements(xml, "ANSRECORD", "ORACLEANSWERDATA", 0));
        // An empty list yields an empty string, not an empty document.
        Assert.Equal("", cMyXmlFunctions.Xml_BuildXmlDocFromCDataArrayList("ANSRECORD", "ORACLEANSWERDATA", new ArrayList(), 1));
    }

    /// <summary>
    /// Cases sit on each border: 21/22 between branches, 35/36 at a suit change, 77/78, and both
    /// out-of-range sides.
    /// </summary>
    [Theory]
    [InlineData(0, "The Fool")]
    [InlineData(21, "The World")]
    [InlineData(22, "Ace of Wands")]
    [InlineData(35, "King of Wands")]
    [InlineData(36, "Ace of Cups")]
    [InlineData(77, "King of Pentacles")]
    [InlineData(78, "Card 78")]
    [InlineData(82, "")]
    [InlineData(-1, "")]
    public void DefaultTitles(int card, string title)
    {
        Assert.Equal(title, CTarotCards.GetDefaultTarotCardTitleByCardNumber(card));
    }

    [Fact]
    public void PropertiesAreAddedAndClonesCounted()
    {
        // Names and values come in pairs; the trailing "C" has no value and only A and B are
        // checked.
        string xml = cMyXmlFunctions.Xml_AddPropertyToXmlString(cMyXmlFunctions.Xml_BuildFreshNewXmlString(), "A", "1", "B", "2", "C");
        Assert.Equal(new[] { "1", "2" }, new[] { cMyXmlFunctions.FindPrimaryElementValueInXmlString(xml, "A"), cMyXmlFunctions.FindPrimaryElementValueInXmlString(xml, "B") });
        // Counting from base 3 finds N__03 to N__05, so three clones.
        Assert.Equal(3, cMyXmlFunctions.Xml_CountPrimaryElementClonesExistInXmlString("<QUARODOR><N__03/><N__04/><N__05/></QUARODOR>", "N", 3));
    }

    [Fact]
    public void InvalidXmlAndMissingFile()
    {
        // The random subfolder is never created, so loading a file inside it must return "".
        string dir = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName());
        Assert.Equal("", cMyXmlFunctions.Xml_LoadXmlFileIntoBufferString(Path.Combine(dir, "missing.xml")));
        string path = Path.GetTempFileName();
        // "<QUARODOR>" has no closing tag, so save reports 0.
        Assert.Equal(0, cMyXmlFunctions.Xml_SaveStringDataToXmlFile("<QUARODOR>", path));
        File.Delete(path);
        Assert.Equal("", cMyXmlFunctions.Xml_InsertPrimaryElementToXmlString("not xml", "CARD__00", ""));
        Assert.Empty(cMyXmlFunctions.Xml_FetchAllCDataArraysFromMultiplePrimaryCloneElements("not xml", "CARD", "CARDTITLE", 0));
        // A CDATA field for a card element that was never inserted fails the whole string.
        Assert.Equal("", cMyXmlFunctions.Xml_InsertCDataElementIntoPrimaryElementInXmlString(cMyXmlFunctions.Xml_BuildFreshNewXmlString(), "CARD__00", "CARDTITLE", "x"));
    }
}
