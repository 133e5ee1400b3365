/*
 * Effect codes: AnyEffect is zero, the six named effects one through six.
 */
namespace FXLib
{
    public enum EFFECTS
    {
        AnyEffect = 0,
        Blinds = 6,
        Blur = 4,
        Curtain = 2,
        Mosaic = 3,
        Shapes = 5,
        Wipe = 1
    }
}
