// The media database tests reach the database's own elements (podcast groups, play count
// entries) that the program keeps internal.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("Welmero.Tests")]
