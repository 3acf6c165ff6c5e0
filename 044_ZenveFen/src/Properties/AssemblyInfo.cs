using System.Runtime.CompilerServices;

[assembly: InternalsVisibleTo("ZenveFen.Tests")]
