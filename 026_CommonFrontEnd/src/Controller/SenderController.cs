/*
 * Returns one SenderController, created on the first read of GetInstance and cached in _instance;
 * later reads return that same object.
 */
namespace CommonFrontEnd.Controller
{
    public class SenderController : BaseController
    {
        private static SenderController _instance = null;

        //singleton class instance  
        public static SenderController GetInstance
        {
            get
            {
                if (_instance == null)
                {
                    _instance = new SenderController();
                }
                return _instance;
            }
        }
    }
}
