/// <summary>
/// The animations ProgressDialog can show: an AVI resource id in the animation library, or none.
/// </summary>
public enum ProgressAnimation : short
{
    efNone = 0,
    efShield = 165
}
