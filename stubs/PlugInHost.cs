// Stand-in for the image-filter plug-in host ActiveX control (IMPLUGINLib.IPlugIn, created for
// AxPlugIn's CLSID). The filters are foreign native code that can't run here, so this is a plain
// stand-in: a plug-in is a .8bf file in Directory or its subfolders, and invoking one reports
// Status and applies a plain stand-in filter (inverting the colours) to the DIB.
using System;
using System.IO;
using System.Linq;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using IMPLUGINLib;

namespace Stubs
{
    [Guid("B38E4E42-BC2A-47CC-B40D-4C267BAC7D9E")]
    public class PlugInHost : StandInControl, IPlugIn
    {
        private string directory = "";
        private string[] files = new string[0];

        public string Directory
        {
            get { return directory; }
            set
            {
                directory = value ?? "";
                files = System.IO.Directory.Exists(directory)
                    ? System.IO.Directory.GetFiles(directory, "*.8bf", SearchOption.AllDirectories).OrderBy(f => f).ToArray()
                    : new string[0];
            }
        }

        public int PlugInCount { get { return files.Length; } }

        public string get_Title(int nIndex) { return Path.GetFileNameWithoutExtension(files[nIndex]); }

        public string get_FileName(int nIndex) { return files[nIndex]; }

        public string get_Category(int nIndex) { return Path.GetFileName(Path.GetDirectoryName(files[nIndex])); }

        public void InvokePlugIn(string szFileName, int hDIB)
        {
            if (!files.Contains(szFileName)) throw new FileNotFoundException("No such plug-in", szFileName);
            Page page = Page.FromDib((byte[])HandleTable.Get(hDIB));
            for (int i = 0; i < page.Pixels.Length; i++)
            {
                page.Pixels[i] ^= 0xFFFFFF;
                if (i % Math.Max(1, page.Pixels.Length / 4) == 0) Status((short)(100L * i / page.Pixels.Length));
            }
            HandleTable.Set(hDIB, page.ToDib());
            Status(100);
        }

        private void Status(short percent)
        {
            foreach (_PlugInEvents sink in Sinks<_PlugInEvents>()) sink.Status(percent);
        }

        public string SelectPlugIns()
        {
            using (var dialog = new FolderBrowserDialog { SelectedPath = directory })
            {
                if (dialog.ShowDialog() != DialogResult.OK) return directory;
                Directory = dialog.SelectedPath;
                return directory;
            }
        }

        public void About(string szFileName)
        {
            MessageBox.Show(Path.GetFileNameWithoutExtension(szFileName) + " (" + szFileName + ")\nA filter plug-in; this host applies a stand-in filter.", "About");
        }

        public void AboutBox()
        {
            MessageBox.Show("Image-filter plug-in host control (stand-in)", "About");
        }
    }
}
