namespace ZenveFen.Objects
{
    // A shared file's information as the file-sharing web service returns it
    internal class FileInfo
    {
        public string Id { get; set; }
        public string Name { get; set; }
    }
}
