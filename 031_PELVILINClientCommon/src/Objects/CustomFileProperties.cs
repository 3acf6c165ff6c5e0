namespace PELVILIN.Client.Common.Objects
{
    /// <summary>
    /// What the working folder's copy of a document tells: whether the file is locked (open in an
    /// application) and its CRC. Both stay at their defaults, false and 0, when there is no file.
    /// </summary>
    public class CustomFileProperties
    {
        public bool Locked { get; set; }
        public int CRC { get; set; }
    }
}
