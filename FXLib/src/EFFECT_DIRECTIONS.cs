/*
 * Direction codes: AnyDirection is zero, the seven others one through seven.
 */
namespace FXLib
{
    public enum EFFECT_DIRECTIONS
    {
        All = 1,
        AnyDirection = 0,
        Down = 5,
        In = 6,
        Left = 2,
        Out = 7,
        Right = 3,
        Up = 4
    }
}
