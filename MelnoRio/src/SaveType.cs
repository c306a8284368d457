/*
 * Save stages passed to OnSave; the numeric values, not declaration order, cross COM.
 */
namespace MelnoRio
{
    public enum SaveType
    {
        stAbort = 5,
        stAfterUpdate = 3,
        stBeforeTrans = 6,
        stBeforeUpdate = 1,
        stComplete = 4,
        stUpdate = 2,
        stUpdateCollection = 7
    }
}
