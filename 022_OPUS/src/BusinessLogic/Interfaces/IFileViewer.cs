/*
 * Shows either one FileData or a list of them; both calls take a FileViewModeEnum that picks how
 * they are shown.
 */
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IFileViewer
    {
        void ShowFile(FileData file, FileViewModeEnum viewMode);
        void ShowFiles(List<FileData> files, FileViewModeEnum viewMode);
    }
}
