using System;
using System.Windows.Forms;


namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// Represents the class that handles the help manual of the OPUS10v12. 
    /// </summary>

    public class HelpActivator
    {
        #region Field

        /// <summary>
        /// Represents the help manual Uri
        /// </summary>
        private const string path ="OpusManual.no.chm";
        
        #endregion

        #region Methods

            #region Public

        /// <summary>
        /// Activates the Help view.
        /// </summary>
        public static void ShowHelp(Control parent)
        {
            // Passing null opens the manual without a topic; the overload below chooses the call
            // by whether a topic is given.
            ShowHelp(parent, null);
        }


        public static void ShowHelp(Control parent, string topicId) 
        {
            if(path == String.Empty)
                return;

            //The goal is to open the chm file.
        if(topicId==null)
        {
            // The file is looked up beside the executable, so the manual must be installed in the
            // application's startup folder.
            Help.ShowHelp(parent, Application.StartupPath + "\\OpusManual.no.chm", HelpNavigator.TopicId);
        }
        else
        {
            Help.ShowHelp(parent, Application.StartupPath + "\\OpusManual.no.chm", HelpNavigator.TopicId, topicId);
        }
        
        }
            #endregion    
    
        #endregion
    }
       
}
