/*
 * Maps a card number to its default title: numbers 0 to 21 index the Major Arcana table, 22 to 77
 * combine a rank and a suit, 78 to 81 get a generated "Card N" title, and anything else gets an
 * empty string.
 */
using System;

namespace quarodor
{
    /**
    * Default titles of the 82 cards of the default Tarot deck
    */
    public class CTarotCards
    {
        private static string[] strMajorArcana = {
            "The Fool", "The Magician", "The High Priestess", "The Empress", "The Emperor",
            "The Hierophant", "The Lovers", "The Chariot", "Strength", "The Hermit",
            "Wheel of Fortune", "Justice", "The Hanged Man", "Death", "Temperance",
            "The Devil", "The Tower", "The Star", "The Moon", "The Sun", "Judgement", "The World" };
        private static string[] strSuits = { "Wands", "Cups", "Swords", "Pentacles" };
        private static string[] strRanks = {
            "Ace", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine", "Ten",
            "Page", "Knight", "Queen", "King" };

        // 0..21 the Major Arcana, 22..77 the four suits Ace to King, 78..81 the default deck's own cards
        public static string GetDefaultTarotCardTitleByCardNumber(int intCardNumber)
        {
            // Out of range on either side returns an empty string rather than throwing, so callers
            // get "" for -1 or 82.
            if (intCardNumber < 0 || intCardNumber > 81)
                return "";
            if (intCardNumber < 22)
                return strMajorArcana[intCardNumber];
            if (intCardNumber < 78)
                return strRanks[(intCardNumber - 22) % 14] + " of " + strSuits[(intCardNumber - 22) / 14];
            return "Card " + intCardNumber.ToString();
        }
    }
}
