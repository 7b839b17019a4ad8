using ServiceStack;

namespace Garrofen.Dto
{
}
