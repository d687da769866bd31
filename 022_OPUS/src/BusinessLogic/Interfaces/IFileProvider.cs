/*
 * Source of FileData items, all handed over as one list in a single call.
 */
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public interface IFileProvider
    {
        List<FileData> GetFileData();
    }
}
