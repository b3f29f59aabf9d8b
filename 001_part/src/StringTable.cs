using System;

/// <summary>
/// Lookup of the program's hidden strings. The table they come from is not part of the source, and
/// none is decoded here: each lookup returns the id itself as text.
/// </summary>
public static class StringTable
{
    public static string Get(int id)
    {
        return id.ToString();
    }
}

/// <summary>
/// Lookup of the hidden format and key strings. It returns "{0}", so the value formatted with it
/// (a hash byte, a size) shows as it is.
/// </summary>
public static class AdditionalFunctions
{
    public static string CR(Type type)
    {
        return "{0}";
    }
}
