/*
 * Login form input: Email must be present and well formed, while Password carries no validation.
 */
namespace Garrofen.Online.Models
{
    using System.ComponentModel.DataAnnotations;

    public class LoginViewModel

    {
        [Required]
        [EmailAddress]
        public string Email { get; set; }

        public string Password { get; set; }
    }
}
