/*
 * Kinds of meta field: found-through, own tag, source and five numbered free fields. Values run
 * from 0 to 7 by position, so inserting a member renumbers every member after it.
 */
namespace Garrofen.Business
{
    public enum MetaFieldType
    {
        FoundThrough,
        OwnTag,
        Source,
        FreeField1,
        FreeField2,
        FreeField3,
        FreeField4,
        FreeField5
    }
}
