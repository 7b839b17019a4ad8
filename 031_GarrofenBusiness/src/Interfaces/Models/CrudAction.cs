/*
 * Names create, read, update and delete, with None as the zero default.
 */
namespace Garrofen.Business.Interfaces.Models;

public enum CrudAction
{
    None,
    Create,
    Read,
    Update,
    Delete
}
