/*
 * Modifier codes: AnyModifier is zero, seven others run one to seven, listed by name.
 */
namespace FXLib
{
    public enum EFFECT_MODIFIERS
    {
        AnyModifier = 0,
        Elliptical = 7,
        InPlace_FloatOver = 4,
        InPlace_PushOut = 3,
        Rectangular = 5,
        RoundedRectangle = 6,
        SlideIn_FloatOver = 2,
        SlideIn_PushOut = 1
    }
}
