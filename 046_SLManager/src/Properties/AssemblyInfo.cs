using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("SLManager.Tests")]
