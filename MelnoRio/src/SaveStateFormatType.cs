/*
 * State-save formats; XML is 0, so a default value means XML.
 */
namespace MelnoRio
{
    public enum SaveStateFormatType
    {
        SaveStateFormatTypeADTG = 1,
        SaveStateFormatTypeFile = 2,
        SaveStateFormatTypeXML = 0
    }
}
