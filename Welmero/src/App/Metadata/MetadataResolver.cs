using System;

namespace App.Metadata
{
    /// <summary>
    /// Turns the type tokens the weather controls' table code names (the types of their table
    /// columns and of the values they convert) back into those types.
    /// </summary>
    internal static class MetadataResolver
    {
        internal static RuntimeTypeHandle GetTypeHandle(int token)
        {
            switch (token)
            {
                case 16777219:
                case 16777240:
                case 16777241:
                    return typeof(string).TypeHandle;
                case 16777228:
                    return typeof(int).TypeHandle;
                case 16777401:
                    return typeof(DateTime).TypeHandle;
            }
            throw new ArgumentOutOfRangeException("token", token, "No type is known under this token.");
        }
    }
}
