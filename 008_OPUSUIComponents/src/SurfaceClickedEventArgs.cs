/*
 * Event data as public fields: tooth number, surface number, surface index and a marked flag. The
 * constructor's surfaceNumber is stored in oldSurfaceNumber. updateOldSurfaces is not set there,
 * so it stays false until someone assigns it.
 */
using System;

namespace OPUS.UI.Components
{
	public class SurfaceClickedEventArgs : EventArgs
    {
        public int toothNumber;
        public int oldSurfaceNumber;
        public int surfaceIndex;
        public bool surfaceMarked;

        public bool updateOldSurfaces;
        
        public SurfaceClickedEventArgs(int toothNumber, int surfaceNumber, int surfaceIndex, bool surfaceMarked)
        {
            this.toothNumber = toothNumber;

            this.oldSurfaceNumber = surfaceNumber;
            this.surfaceIndex = surfaceIndex;
            this.surfaceMarked = surfaceMarked;
        }
    }
}
