/*
 * Holds one controller's login credentials, whether the parent controller's credentials stand in
 * for them, and the last authentication result; SaveToModel writes only the user ID and password
 * into a CC's UserAuth.
 */
using CcModel;

namespace ISTool.GUI.Controller {
    public class AuthInfo {
        public enum Result {
            NoAuth,
            AuthOK,
            CommError
        }

        public bool UseParentInfo { get; set; }
        public string UserID { get; set; }
        public string Password { get; set; }
        public Result AuthResult { get; set; }

        public AuthInfo() {
            Initialize();
        }

        public void Initialize() {
            UserID = string.Empty;
            Password = string.Empty;
            UseParentInfo = true;
            AuthResult = Result.NoAuth;
        }

        public void SaveToModel(CC cc) {
            cc.UserAuth.UserID = this.UserID;
            cc.UserAuth.Password = this.Password;
        }
    }
}
