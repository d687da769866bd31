// FileController.AddFiles stores the files its IFileProvider hands it (title, type without the dot, author, comment,
// bytes; none when null), and no file implemented the interface. OpusGlobal (009) answers a new FileController's
// AttachFileProviderEventArgs with this provider: the files the user picks in an open-file dialog, their author the
// active provider (as 056's DentalInfoHandler names a stored file's creator).
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities;

namespace OPUS.BusinessLogic.Interfaces
{
    public class OpenFileDialogProvider : IFileProvider
    {
        private readonly Func<string> _author;

        /// <param name="author">Read when the files are picked.</param>
        public OpenFileDialogProvider(Func<string> author)
        {
            _author = author;
        }

        public List<FileData> GetFileData()
        {
            using (OpenFileDialog dialog = new OpenFileDialog { Multiselect = true })
            {
                if (dialog.ShowDialog() != DialogResult.OK)
                    return null;
                List<FileData> files = new List<FileData>();
                foreach (string fileName in dialog.FileNames)
                {
                    files.Add(new FileData
                    {
                        FileTitle = Path.GetFileNameWithoutExtension(fileName),
                        FileType = Path.GetExtension(fileName).TrimStart('.'),
                        FileAuthor = _author(),
                        CreationDate = DateTime.Now,
                        Comment = "",
                        FileItem = File.ReadAllBytes(fileName)
                    });
                }
                return files;
            }
        }
    }
}
