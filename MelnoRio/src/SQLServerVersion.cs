/*
 * Server versions; an unset value is ssvUnknown, numbered 0.
 */
namespace MelnoRio
{
    public enum SQLServerVersion
    {
        ssv2000 = 1,
        ssv2005 = 2,
        ssv2008 = 3,
        ssv2012 = 4,
        ssvUnknown = 0
    }
}
