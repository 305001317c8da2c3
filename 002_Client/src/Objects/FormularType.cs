namespace Client.Objects
{
    /// <summary>
    /// Für wen ein Schulformular ist (ServerFormular.SchulFormularTypId).
    /// </summary>
    public enum FormularType
    {
        Schueler = 1,
        Lehrer = 2
    }
}
