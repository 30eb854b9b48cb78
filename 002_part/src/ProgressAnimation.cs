/// <summary>
/// The animations ProgressDialog can show: an AVI resource id in the animation library, or none.
/// </summary>
public enum ProgressAnimation : short
{
    efNone = 0,
    FileMove = 160,
    FileDelete = 162,
    FileNuke = 164,
    efShield = 165
}
