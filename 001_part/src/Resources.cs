using System.Drawing;

/// <summary>
/// The program's one resource class for icons and images. The art itself is not part of the
/// source, so every member returns a blank 16x16 placeholder.
/// </summary>
public static class Resources
{
    private static Icon Blank()
    {
        using (Bitmap image = new Bitmap(16, 16))
        {
            return Icon.FromHandle(image.GetHicon());
        }
    }

    public static Icon GetAppIcon() { return Blank(); }
    public static Icon GetQuitIcon() { return Blank(); }
    public static Icon GetSearchIcon() { return Blank(); }
    public static Icon GetSelectAllIcon() { return Blank(); }
    public static Icon GetUnselectAllIcon() { return Blank(); }
    public static Icon GetDeleteIcon() { return Blank(); }
    public static Icon GetExclusionsIcon() { return Blank(); }
    public static Icon GetFilterIcon() { return Blank(); }
    public static Icon GetDeleteOptionsIcon() { return Blank(); }
    public static Icon GetAboutIcon() { return Blank(); }
    public static Icon GetFolderIcon() { return Blank(); }
    public static Icon GetOpenIcon() { return Blank(); }

    public static Image GetLoadingImage()
    {
        return new Bitmap(16, 16);
    }
}
