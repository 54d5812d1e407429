namespace Welmero.FuncHelper
{
    /// <summary>
    /// Members carry implicit values 0 to 6, so reordering changes stored values.
    /// </summary>
    public enum Download115Type
    {
        Telecom,
        Unicom,
        Backup,
        CNC,
        UDown,
        Homekong,
        Others
    }
}
