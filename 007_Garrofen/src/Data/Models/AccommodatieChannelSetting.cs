using Garrofen.Data.Interfaces;

namespace Garrofen.Data.Models
{
}
