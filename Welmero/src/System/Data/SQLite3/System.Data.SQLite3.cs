/*
 * Declares row-updated and row-updating event handler delegates that take the base ADO.NET event
 * argument types.
 */
using System.Data.Common;

namespace System.Data.SQLite3
{
    public delegate void SQLiteRowUpdatedEventHandler(object sender, System.Data.Common.RowUpdatedEventArgs e);
    public delegate void SQLiteRowUpdatingEventHandler(object sender, System.Data.Common.RowUpdatingEventArgs e);
}
