namespace Client.Objects
{
    public static class Constants
    {
        /// <summary>
        /// Fenstertitel der Meldungen.
        /// </summary>
        public const string Caption = "Formularsystem für Bauformulare";
    }
}
