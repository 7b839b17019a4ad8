/*
 * Carries a password change form: username, current password and the new password entered twice,
 * all four required before validation passes.
 */
namespace Garrofen.Online.Models
{
    using System.ComponentModel.DataAnnotations;

    public class ChangePasswordViewModel

    {
        [Required]
        public string Username { get; set; }

        [Required]
        public string OriginalPassword { get; set; }

        [Required]
        public string NewPassword { get; set; }

        [Required]
        public string NewPasswordConformation { get; set; }
    }
}
