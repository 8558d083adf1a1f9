/*
 * Edit state of a form: idle, adding or modifying; None is the default value.
 */
namespace FenreRex.BaseInfo
{
    public enum EditStatus
    {
        None,
        AddNew,
        Modify
    }
}
