/*
 * Main window of a measuring tool. Start subscribes handlers to TyPMLoader's static events and
 * runs TyPMLoader.loadPM on a background thread. Each handler may be called off the UI thread, so
 * it re-posts itself through BeginInvoke before touching controls. Color and depth frames are
 * decoded from bytes and placed in pictureBox1 or pictureBox2 depending on picSwitch, and the
 * latest result copy in pmAllData is drawn onto them. Mouse drags on pictureBox1 fill rect, which
 * the WorkZone and BgZone buttons convert to camera pixels and write back as ROI rectangles, and
 * Paint overlays those zones, the anchor point and a background mask. Form1_Load must run initPM
 * before any property is read, and a watcher on *.pct files can trigger a measurement and the
 * saving of one color frame.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Threading;

using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;
using System.IO;
using System.Configuration;

namespace DllCsharpDemo
{
	public partial class Form1 : Form
	{
		/// <summary>
		/// Set by fileSystemWatcher1_Changed when trig.pct carries a name; showColorImage saves the
		/// next color frame as a PNG and then clears it.
		/// </summary>
		public bool savefile = false;
		/// <summary>
		/// Prefix of the most recently saved PNG, or empty if none was saved; UpdatePM appends it
		/// to each result line it writes.
		/// </summary>
		public string savefilename = "";
		/// <summary>
		/// First line of trig.pct, used as the PNG file name without its extension.
		/// </summary>
		public string prefix = "";

		/// <summary>
		/// Image pictureBox1 held when the form loaded; Stop puts it back in both boxes, and the
		/// show methods never dispose it.
		/// </summary>
		Image originalImage = null;
		/// <summary>
		/// Bit mask built from the checkboxes: 0x01 left, 0x02 up, 0x04 right, 0x08 down; persisted
		/// as decimal text in person_stand.txt.
		/// </summary>
		byte personStandConfig = 0;
        private bool autoSearchBgFlag = false;
        /// <summary>
        /// Anchor point in pictureBox1 pixels, read from the loader at load time and replaced by a
        /// click in point-selection mode before being passed to SearchBg.
        /// </summary>
        CvAnchor current_cvAnchor;
        

        public Form1()
		{
			InitializeComponent();
        }

        /// <summary>
        /// Lock object that serializes access to pmAllData between UpdatePM and the outline
        /// painting in showColorImage and showDepthImage.
        /// </summary>
        private Object lockAllData = new Object();
		/// <summary>
		/// Handlers are subscribed before the loader thread starts, so events raised by loadPM from
		/// its first moment reach this form.
		/// </summary>
		private void buttonStart_Click(object sender, EventArgs e)
		{
			string text = "Volume Tool is starting, please wait...";
			Font font = new Font("Arial", 9, FontStyle.Regular);
			
			Graphics graphics = this.CreateGraphics();			
			graphics.PageUnit = GraphicsUnit.Millimeter;
			SizeF stringSize = new SizeF();
			stringSize = graphics.MeasureString(text, font);

            // 在Form上显示
            labelStatus.Text = text;

			// register delegate
			TyPMLoader.UpdateColorEvent += new UpdateColorDelegate(UpdateColorEvent_Callback);
			TyPMLoader.UpdateStatusEvent += new UpdateStatusMessageDelegate(UpdateStatusMessage_Callback);
			TyPMLoader.UpdateDepthEvent += new UpdateDepthDelegate(UpdateDepthEvent_Callback);
			TyPMLoader.UpdatePMEvent += new UpdatePMDelegate(UpdatePMEvent_Callback);
			TyPMLoader.ResetBgImageOverEvent += new ResetBgImageOverDelegate(ResetBgImageOver_Callback);
			TyPMLoader.ShowPopupMessageEvent += new ShowPopupMessageDelegate(ShowPopupMessageEvent_Callback);
			TyPMLoader.HidePopupMessageEvent += new HidePopupMessageDelegate(HidePopupMessageEvent_Callback);
			// IsBackground lets the process exit while loadPM is still running, without joining
			// the thread.
			Thread useloopThread = new Thread(new ThreadStart(TyPMLoader.loadPM));
			useloopThread.IsBackground = true;
			useloopThread.Start();

			buttonStart.Enabled = false;
			buttonStop.Enabled = true;

			buttonStart.Text = "System is runing";

			buttonBGrebuild.Enabled = true;

            buttonWorkZone.Enabled = true;
            buttonBgZone.Enabled = true;
			
			// Stretching makes each frame fill the box, which is the same box-size-over-resolution
			// scaling that reloadSafeRoi and the ROI buttons use for the zone rectangles.
			pictureBox1.SizeMode = PictureBoxSizeMode.StretchImage;
		}

        /// <summary>
        /// Removing handlers with freshly created delegates works because delegate equality
        /// compares the target object and the method, not the instance.
        /// </summary>
        private void buttonStop_Click(object sender, EventArgs e)
        {
			TyPMLoader.unloadPM();
			String text = "Volume Module is Stopped...";
			Font font = new Font("Arial", 9, FontStyle.Regular);

            Graphics graphics = this.CreateGraphics();
			graphics.PageUnit = GraphicsUnit.Millimeter;
			SizeF stringSize = new SizeF();
			stringSize = graphics.MeasureString(text, font);

            // 在Form上显示
            labelStatus.Text = text;

			// unregister delegate
			TyPMLoader.UpdateColorEvent -= new UpdateColorDelegate(UpdateColorEvent_Callback);
			TyPMLoader.UpdateStatusEvent -= new UpdateStatusMessageDelegate(UpdateStatusMessage_Callback);

			TyPMLoader.UpdateDepthEvent -= new UpdateDepthDelegate(UpdateDepthEvent_Callback);
			TyPMLoader.UpdatePMEvent -= new UpdatePMDelegate(UpdatePMEvent_Callback);
			TyPMLoader.ResetBgImageOverEvent -= new ResetBgImageOverDelegate(ResetBgImageOver_Callback);
			TyPMLoader.ShowPopupMessageEvent -= new ShowPopupMessageDelegate(ShowPopupMessageEvent_Callback);
			TyPMLoader.HidePopupMessageEvent -= new HidePopupMessageDelegate(HidePopupMessageEvent_Callback);

			buttonStart.Text = "Start System";
			buttonStart.Enabled = true;

            buttonWorkZone.Enabled = false;
            buttonBgZone.Enabled = false;
            // CenterImage together with originalImage brings back the placeholder picture shown
            // before Start.
            pictureBox1.SizeMode = PictureBoxSizeMode.CenterImage;
			pictureBox1.Image = originalImage;
			pictureBox2.Image = originalImage;
			pictureBox1.Invalidate();
        }

		/// <summary>
		/// The new-data flags are cleared so the previous result's outline is not drawn on frames
		/// that arrive before CalcOnce's result replaces pmAllData.
		/// </summary>
		private void buttonMeasure_Click(object sender, EventArgs e)
		{
            pmAllData.newData = false;
            pmAllData.newDepth = false;
            pmAllData.newColor = false;

            TyPMLoader.CalcOnce();
        }

		private void buttonExit_Click(object sender, EventArgs e)
		{
			// Close raises FormClosed, and Form1_FormClosed calls destroyPM as well.
			TyPMLoader.destroyPM();
			this.Close();
		}

		/// <summary>
		/// The form stays disabled while loading, so setting the checkboxes below does not run
		/// checkBoxLeft_CheckedChanged's write-back, which returns early while Enabled is false.
		/// </summary>
		private void Form1_Load(object sender, EventArgs e)
		{
			this.Enabled = false;

			// initPM runs before reloadSafeRoi and every property read below, because those all
			// query the loader.
			TyPMLoader.initPM();

            reloadSafeRoi();

            {
                CvAnchor anchor = new CvAnchor();
                // A stored anchor is taken only when both coordinates are positive, the same test
                // Paint applies before drawing the point.
                if (TyPMLoader.readCvAnchor((int)PmPropertyId.PM_POINTCLOUD_VALID_POINT, ref anchor))
                {
                    current_cvAnchor.xAnchor = anchor.xAnchor;
                    current_cvAnchor.yAnchor = anchor.yAnchor;
                    if (current_cvAnchor.xAnchor > 0 && current_cvAnchor.yAnchor > 0)
                    {
                        select_point.X = current_cvAnchor.xAnchor;
                        select_point.Y = current_cvAnchor.yAnchor;
                    }
                }
            }
            TyPMLoader.setAutoSearchBgFlag(FileOperation.readAutoSearchBgConfiguration());

            buttonWorkZone.Enabled = false;
            buttonBgZone.Enabled = false;

            // Captured before any frame arrives, so it still holds the designer image.
            originalImage = pictureBox1.Image;

			readPersonStandPositionConfig();

			this.reloadBgMaskFile();

			// update ui
			checkBoxLeft.Checked = ((personStandConfig & 0x01) > 0) ? true : false;
			checkBoxUp.Checked = ((personStandConfig & 0x02) > 0) ? true : false;
			checkBoxRight.Checked = ((personStandConfig & 0x04) > 0) ? true : false;
			checkBoxDown.Checked = ((personStandConfig & 0x08) > 0) ? true : false;

			this.Enabled = true;

			// The watcher looks in the parent of the current directory, the same folder where
			// trig.pct is read, lwh is written and the camera subfolder lives.
			string path_app = Directory.GetParent(Directory.GetCurrentDirectory()).FullName;
			fileSystemWatcher1.Path = path_app;

		}

        /// <summary>
        /// Safe-zone and background rectangles in pictureBox1 pixels, derived from safeRoi and
        /// bgRoi and drawn by Paint.
        /// </summary>
        Rectangle saferect;
        Rectangle bgrect;
        /// <summary>
        /// Reads both ROIs in camera pixels and scales them to pictureBox1 by box size over
        /// resolution. Example: box 800x600 with resolution 640x480 gives factors 1.25 and 1.25, so
        /// x=100, w=200 become 125 and 250.
        /// </summary>
        void reloadSafeRoi()
        {
            TyPMLoader.readRoiRect((int)PmPropertyId.PM_ROI_RECT, ref bgRoi);
            TyPMLoader.readRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, ref safeRoi);

            CvResolution res = new CvResolution();
            bool bfind = TyPMLoader.getCamResolution((int)PmPropertyId.PM_IMAGE_REG_RESOLUTION, ref res);
            // For that one configured DLL name both resolution values are replaced by the integer
            // quotient of the Y max and Y min properties, provided both reads succeed.
            if (ConfigurationManager.AppSettings["PackageMeasureDllPath"].Trim().Equals("PercipioPackageMeasure-Clustermt.dll"))
            {
                int minY = 0;
                int maxY = 0;

                if (TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MIN, ref minY)
                && TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MAX, ref maxY))
                {
                    res.vResolution = res.hResolution =  maxY / minY; 
                }
            }
            // When no resolution is found, saferect and bgrect keep their earlier values.
            if (bfind)
            { 

                // 显示出来
                float percentW = (float)pictureBox1.Width / (float)res.hResolution;
                float percentH = (float)pictureBox1.Height / (float)res.vResolution;

                saferect.X = (int)(safeRoi.x * percentW);
                saferect.Y = (int)(safeRoi.y * percentH);
                saferect.Width = (int)(safeRoi.w * percentW);
                saferect.Height = (int)(safeRoi.h * percentH);

                bgrect.X = (int)(bgRoi.x * percentW);
                bgrect.Y = (int)(bgRoi.y * percentH);
                bgrect.Width = (int)(bgRoi.w * percentW);
                bgrect.Height = (int)(bgRoi.h * percentH);
            }
        }

        /// <summary>
        /// int.Parse throws on text that is not an integer, and the cast to byte keeps only the low
        /// 8 bits in the default unchecked context, so 261 becomes 5.
        /// </summary>
        void readPersonStandPositionConfig()
		{
			string cfg = "";
			FileOperation.Read("person_stand.txt", ref cfg);
			personStandConfig = (byte)(int.Parse(cfg));

			TyPMLoader.setPersonStandingPositionMask(personStandConfig);
		}

		/// <summary>
		/// The mask is pushed to the loader before it is persisted as decimal text; for example,
		/// left plus right is written as "5".
		/// </summary>
		void writePersonStandPositionConfig()
		{
			TyPMLoader.setPersonStandingPositionMask(personStandConfig);
			string cfg = Convert.ToString(personStandConfig);

			FileOperation.Write("person_stand.txt", cfg);
		}

		private void UpdateDepthEvent_Callback(byte[] dpthBytes)
		{
			UpdateDepth(dpthBytes);
		}

		/// <summary>
		/// Called from the loader's thread: BeginInvoke queues this same method on the UI thread
		/// without blocking, and there InvokeRequired is false, so the frame is decoded and shown.
		/// </summary>
		private void UpdateDepth(byte[] dpthBytes)
		{
			if (this.InvokeRequired)
			{
				this.BeginInvoke(new UpdateDepthDelegate(UpdateDepth), new Object[] { dpthBytes });
			}
			else
			{
				showDepthImage(byteToImage(dpthBytes));
			}
		}


		private void UpdateColorEvent_Callback(byte[] picBytes)
		{
			UpdateColor(picBytes);
		}

		/// <summary>
		/// Same marshalling as UpdateDepth, but the decoded frame goes to showColorImage.
		/// </summary>
		private void UpdateColor(byte[] picBytes)
		{
            // Update the UI controls
            if (this.InvokeRequired)
            {
                this.BeginInvoke(new UpdateColorDelegate(UpdateColor), new Object[] { picBytes });
            }
            else
            {
                showColorImage(byteToImage(picBytes));
            }
		}


		private void UpdatePMEvent_Callback(AllData pmResults)
		{
			UpdatePM(pmResults);
		}

        /// <summary>
        /// Copy of the latest result: bounding and boundingRGB hold the polygon corners for the
        /// depth and color views, and newData decides whether the outlines are painted.
        /// </summary>
        AllData pmAllData;
		private void UpdatePM(AllData pmResults)
		{
			string text = "";
			if (this.InvokeRequired)
			{
				this.BeginInvoke(new UpdatePMDelegate(UpdatePM), new Object[] { pmResults });
			}
			else
			{
				lock (lockAllData)
				{
					// A fresh object with newly allocated arrays is built, so pmAllData shares no
					// arrays with the result the loader passed in; a null array in the input stays
					// null here.
					pmAllData = new AllData(); 
					pmAllData.boxSize.sizeX = pmResults.boxSize.sizeX;
					pmAllData.boxSize.sizeY = pmResults.boxSize.sizeY;
					pmAllData.boxSize.sizeZ = pmResults.boxSize.sizeZ;
                    if (pmResults.boundingRGB != null)
                    {
                        pmAllData.boundingRGB = new pmPoint[pmResults.boundingRGB.Count()];
                        for (int i = 0; i < pmResults.boundingRGB.Count(); i++)
                        {
                            pmAllData.boundingRGB[i].x = pmResults.boundingRGB[i].x;
                            pmAllData.boundingRGB[i].y = pmResults.boundingRGB[i].y;
                        }
                    }

                    if (pmResults.bounding != null)
                    {
                        pmAllData.bounding = new pmPoint[pmResults.bounding.Count()];
                        for (int i = 0; i < pmResults.bounding.Count(); i++)
                        {
                            pmAllData.bounding[i].x = pmResults.bounding[i].x;
                            pmAllData.bounding[i].y = pmResults.bounding[i].y;
                        }
                    }
                    pmAllData.newColor = pmResults.newColor;
                    pmAllData.newDepth = pmResults.newDepth;
                    pmAllData.newData = pmResults.newData;

                    text = string.Format("L:{0},W:{1},H:{2}",
                        pmAllData.boxSize.sizeX, pmAllData.boxSize.sizeY, pmAllData.boxSize.sizeZ);
                    
                }
                // Overwrites the lwh file in the parent directory with one line "L,W,H,prefix",
                // for example "12,30,8,box01"; any write failure is ignored, so the label and log
                // still update.
                try
                {
                    string directory=Directory.GetParent(Directory.GetCurrentDirectory()).FullName;
                    using (StreamWriter sw = new StreamWriter(directory + "\\lwh"))
                    {                       
                        sw.WriteLine("{0},{1},{2},{3}", pmAllData.boxSize.sizeX, pmAllData.boxSize.sizeY, pmAllData.boxSize.sizeZ, savefilename);                                     
                    }
                }
                catch (Exception)
                {
                }
                labelResults.Text = text;

                Logs.WriteLogs("WARNING", text);
            }
		}

		private void UpdateStatusMessage_Callback(string msg)
		{
			UpdateStatusMessage(msg);
		}

		/// <summary>
		/// Shows the loader's message in the status label and logs it once it is running on the UI
		/// thread.
		/// </summary>
		private void UpdateStatusMessage(string msg)
		{
			if (this.InvokeRequired)
			{
				this.BeginInvoke(new UpdateStatusMessageDelegate(UpdateStatusMessage), new Object[] { msg });
			}
			else
			{
				// 在Form上显示
				labelStatus.Text = msg;

                Logs.WriteLogs("WARNING", msg);
            }
		}

		/// <summary>
		/// Encodes the image as JPEG into a memory stream and returns its bytes.
		/// </summary>
		private byte[] imageToByte(Image _image)
		{
			MemoryStream ms = new MemoryStream();
			_image.Save(ms, ImageFormat.Jpeg);
			return ms.ToArray();
		}



		/// <summary>
		/// The stream is not disposed because GDI+ needs the stream behind Image.FromStream for the
		/// whole lifetime of the image.
		/// </summary>
		private Image byteToImage(byte[] myByte)
		{
			MemoryStream ms = new MemoryStream(myByte);
			Image result = System.Drawing.Image.FromStream(ms);
			return result;
		}


		/// <summary>
		/// Only its parity matters: when even, color frames go to pictureBox1 and depth frames to
		/// pictureBox2; when odd, they are reversed.
		/// </summary>
		int picSwitch = 0;
		private void buttonSwitch_Click(object sender, EventArgs e)
		{
			picSwitch++;
			switchPictureBoxes();
		}

		/// <summary>
		/// Swaps the images already shown, so the views change at once instead of waiting for the
		/// next frames.
		/// </summary>
		private void switchPictureBoxes()
		{
			Image tempImg = pictureBox1.Image;
			pictureBox1.Image = pictureBox2.Image;
			pictureBox2.Image = tempImg;
		}

		/// <summary>
		/// Reused buffers for the four polygon corners, so no array is allocated on each frame.
		/// </summary>
		PointF[] tmpPixelPoints = new PointF[4];
		PointF[] tmpPixelPointsRGB = new PointF[4];
		/// <summary>
		/// nPercentW and nPercentH scale the image to the box on each axis, and nPercent is the
		/// smaller of the two, the uniform factor that fits the whole image.
		/// </summary>
		struct picStrechRatios
		{
			public float nPercent;
			public float nPercentW;
			public float nPercentH;
		}
		picStrechRatios depthPicRatio;
		picStrechRatios colorPicRatio;

		/// <summary>
		/// Places a decoded color frame in whichever box picSwitch selects, draws the result
		/// outline into it, and optionally saves it once.
		/// </summary>
		private void showColorImage(Image img)
		{
			PictureBox pictureBox;
			if (picSwitch % 2 == 0)
                pictureBox = pictureBox1;
            else
                pictureBox = pictureBox2;

			Image shown = pictureBox.Image;
			pictureBox.Image = img;
			// The frame shown before is released, but not the image restored at Stop.
			if (shown != null && shown != originalImage)
				shown.Dispose();
			calculatePicRatio(img, pictureBox, out colorPicRatio);
			lock (lockAllData)
			{
				// The outline is drawn into the bitmap's own pixels, so it stays on this frame; it
				// is skipped while newData is false.
				if (pmAllData.newData) paintRGB(pictureBox);
			}

			pictureBox.Invalidate();
			
			if (savefile)
			{
				using (var bmp = new Bitmap(pictureBox1.Width, pictureBox1.Height))
				{
					using (Graphics gg = Graphics.FromImage(bmp))
					{
						gg.Clear(Color.Transparent);
						// The image is drawn at its own size, centered on a canvas the size of
						// pictureBox1. An image larger than the box gets negative offsets and is
						// cropped on every side.
						gg.DrawImage(img, (bmp.Width - img.Width) / 2, (bmp.Height - img.Height) / 2);
					}
					// The full path is resolved first and must still begin with the camera folder,
					// so a prefix containing ".." or a rooted path is logged and not saved.
					string filename = prefix;
					string path=Directory.GetParent(Directory.GetCurrentDirectory()).FullName;
					string cameraDir = Path.GetFullPath(path + "\\camera\\");
					string target = Path.GetFullPath(path + "\\camera\\"+ filename + ".png");
					if (target.StartsWith(cameraDir, StringComparison.OrdinalIgnoreCase))
					{
						bmp.Save(target, ImageFormat.Png);
					}
					else
					{
						Logs.WriteLogs("ERROR", "Image name outside camera folder: " + filename);
					}
					// Cleared whether or not the file was written, so each trigger saves at most
					// one frame; savefilename then carries the prefix for UpdatePM.
					savefile = false;
					savefilename = filename;
				}
			}
		}

		/// <summary>
		/// Mirror of showColorImage with the picSwitch mapping reversed; depth frames are never
		/// saved.
		/// </summary>
		private void showDepthImage(Image img)
		{
            PictureBox pictureBox;
            if (picSwitch % 2 == 0)
                pictureBox = pictureBox2;
            else
                pictureBox = pictureBox1;

            Image shown = pictureBox.Image;
            pictureBox.Image = img;
            if (shown != null && shown != originalImage)
                shown.Dispose();
            calculatePicRatio(img, pictureBox, out depthPicRatio);
            lock (lockAllData)
            {
                if (pmAllData.newData) paintDepth(pictureBox);
            }

            pictureBox.Invalidate();
        }

        // Close the device and destroy the context
        private void Form1_FormClosed(object sender, FormClosedEventArgs e)
        {
            TyPMLoader.destroyPM();
        }

		/// <summary>
		/// Example: a box of 800x600 and an image of 640x480 give W 1.25, H 1.25 and nPercent 1.25,
		/// while an image of 1280x480 gives W 0.625, H 1.25 and nPercent 0.625.
		/// </summary>
		private void calculatePicRatio(Image origin, PictureBox box, out picStrechRatios  calobj)
		{
			int oldWidth, oldHeight;
			oldWidth = origin.Width;
			oldHeight = origin.Height;

            calobj.nPercentW = ((float)box.Width / (float)oldWidth);
            calobj.nPercentH = ((float)box.Height / (float)oldHeight);

			if (calobj.nPercentH < calobj.nPercentW)
				calobj.nPercent = calobj.nPercentH;
			else
				calobj.nPercent = calobj.nPercentW;
		}
		
		/// <summary>
		/// Uses exactly the first four corners of pmAllData.bounding in image pixels; the array
		/// needs at least four entries, and callers hold lockAllData.
		/// </summary>
		private void paintDepth(PictureBox picbox)
		{
			if (picbox != null)
			{
				// Drawing goes into picbox.Image itself rather than onto the control, so the
				// outline scales along with the stretched image.
				Graphics g = Graphics.FromImage(picbox.Image);
				Pen p = new Pen(Color.Red, 3);

				p.DashStyle = DashStyle.Solid;
				p.DashPattern = new float[] { 1f, 2f };

				for (int i = 0; i < 4; i++)
				{
					tmpPixelPoints[i].X = pmAllData.bounding[i].x;
					tmpPixelPoints[i].Y = pmAllData.bounding[i].y;
				}

				GraphicsPath gp = new GraphicsPath();
				gp.AddPolygon(tmpPixelPoints);
				g.DrawPath(p, gp);

				var fo = new Font("Arial", 18, FontStyle.Bold);
				SolidBrush brushRed = new SolidBrush(Color.Red);
				string pmX = pmAllData.boxSize.sizeX.ToString();
				SizeF stX = g.MeasureString(pmX, fo);
				string pmY = pmAllData.boxSize.sizeY.ToString();
				SizeF stY = g.MeasureString(pmY, fo);
				string pmZ = pmAllData.boxSize.sizeZ.ToString();
				SizeF stZ = g.MeasureString(pmZ, fo);
				g.Dispose(); p.Dispose(); gp.Dispose(); fo.Dispose(); brushRed.Dispose();
			}
		}

		/// <summary>
		/// Same as paintDepth, using the color view's corners in boundingRGB.
		/// </summary>
		private void paintRGB(PictureBox picbox)
		{
			if (picbox != null)
			{
				Graphics g = Graphics.FromImage(picbox.Image);
				Pen p = new Pen(Color.Red, 3);

				p.DashStyle = DashStyle.Solid;
				p.DashPattern = new float[] { 1f, 2f };

				for (int i = 0; i < 4; i++)
				{
					tmpPixelPointsRGB[i].X = pmAllData.boundingRGB[i].x;
					tmpPixelPointsRGB[i].Y = pmAllData.boundingRGB[i].y;
				}

				GraphicsPath gp = new GraphicsPath();
				gp.AddPolygon(tmpPixelPointsRGB);
				g.DrawPath(p, gp);

				var fo = new Font("Arial", 18, FontStyle.Bold);
				SolidBrush brushRed = new SolidBrush(Color.Red);
				string pmX = pmAllData.boxSize.sizeX.ToString();
				SizeF stX = g.MeasureString(pmX, fo);
				string pmY = pmAllData.boxSize.sizeY.ToString();
				SizeF stY = g.MeasureString(pmY, fo);
				string pmZ = pmAllData.boxSize.sizeZ.ToString();
				SizeF stZ = g.MeasureString(pmZ, fo);
				g.Dispose(); p.Dispose(); gp.Dispose(); fo.Dispose(); brushRed.Dispose();
			}
		}
		/// <summary>
		/// Euclidean distance between the two points.
		/// </summary>
		double distance(PointF p1, PointF p2)
		{
			return Math.Sqrt(Math.Pow(p1.X - p2.X, 2) + Math.Pow(p1.Y - p2.Y, 2));
		}
		/// <summary>
		/// Midpoint of the two points.
		/// </summary>
		PointF center(PointF p1, PointF p2)
		{
			return new PointF((p1.X + p2.X) / 2, (p1.Y + p2.Y) / 2);
		}
		/// <summary>
		/// Keeps pictureBox2 at a quarter of pictureBox1's width with a 4:3 shape; a width of 800
		/// gives 200x150.
		/// </summary>
		private void pictureBox1_SizeChanged(object sender, EventArgs e)
		{
			pictureBox2.Width = pictureBox1.Width / 4;
			pictureBox2.Height = pictureBox2.Width * 480 / 640;
		}
		/// <summary>
		/// Points with equal X divide by zero in float arithmetic, which gives infinity or NaN
		/// rather than an exception.
		/// </summary>
		float slope(PointF p1, PointF p2)
		{
			return (p1.Y - p2.Y) / (p1.X - p2.X);
		}

		private void buttonRebuildBg_Click(object sender, EventArgs e)
		{
        }

        private void ShowPopupMessageEvent_Callback(string msg)
		{
			ShowPopupMessage(msg);
		}

		/// <summary>
		/// Shows the loader's popup text through PopupMessage on the UI thread.
		/// </summary>
		private void ShowPopupMessage(string message)
		{
			if (this.InvokeRequired)
			{
				this.BeginInvoke(new ShowPopupMessageDelegate(ShowPopupMessage), new Object[] { message });
			}
			else
			{
				PopupMessage.showMessage(message);
			}
		}

		private void HidePopupMessageEvent_Callback()
		{
			HidePopupMessage();
		}

		private void HidePopupMessage()
		{
			if (this.InvokeRequired)
			{
				// The argument array is empty because this delegate takes no parameters.
				this.BeginInvoke(new HidePopupMessageDelegate(HidePopupMessage), new Object[] { });
			}
			else
			{
				PopupMessage.hideMessage();
			}
		}

		private void ResetBgImageOver_Callback(int left)
		{
			ResetBgImageOver(left);
		}

		/// <summary>
		/// left counts the remaining images; at zero the mask and both ROIs are reloaded and
		/// pictureBox1 is repainted to show them.
		/// </summary>
		private void ResetBgImageOver(int left)
		{
			if (this.InvokeRequired)
			{
				this.BeginInvoke(new ResetBgImageOverDelegate(ResetBgImageOver), new Object[] { left });
			}
			else
			{
				string text = string.Format("Remain {0} images ..", left);
                // 在Form上显示
                labelStatus.Text = text;
                Logs.WriteLogs("WARNING", text);

                if (left == 0)
				{
                    labelStatus.Text = "Rebuild background successfully";
                    this.reloadBgMaskFile();
                    this.reloadSafeRoi();
                    this.pictureBox1.Invalidate();
				}
			}
		}

		/// <summary>
		/// Background mask scaled to pictureBox1's size at the time of loading, with white turned
		/// yellow; Paint draws it translucent.
		/// </summary>
		Bitmap mask_bg = null;
		/// <summary>
		/// The relative path resolves against the current directory. The file image is disposed
		/// after being copied into a new bitmap, so the file is not kept locked, and the old mask
		/// is disposed only once the new one exists.
		/// </summary>
		void reloadBgMaskFile()
		{
			if (System.IO.File.Exists("backgroundMask.png"))
			{
				Bitmap old = this.mask_bg;
				using (Image file = System.Drawing.Image.FromFile("backgroundMask.png"))
					this.mask_bg = ResizeBitmap(file, pictureBox1.Width, pictureBox1.Height);
				if (old != null)
					old.Dispose();
				ReplaceColor(ref mask_bg, Color.White, Color.Yellow);
			}
		}

        /// <summary>
        /// Counts clicks: remainder 1 starts a selection, remainder 2 saves it, and remainder 0
        /// matches neither branch.
        /// </summary>
        int stateOfButtonWorkZone = 0;
        CvRect safeRoi;
        private void buttonWorkZone_Click(object sender, EventArgs e)
        {
            stateOfButtonWorkZone++;
            // Pen
            if (stateOfButtonWorkZone % 3 == 1)
            {
                buttonWorkZone.Text = "Click to save";
                // 设置成 mode，截图起来
                drawingPen = new Pen(Color.Red, 1);

                // 放大resize 控件
                tempdataStack.Push(pictureBox2.Width);
                tempdataStack.Push(pictureBox2.Height);
                pictureBox2.Height = pictureBox2.Width = 1;
            }
            else if( stateOfButtonWorkZone % 3 == 2 )
            {
                // 保存截图区域信息到文件
                // ROI配置文件写入
                CvResolution res = new CvResolution();
                bool bfind = false;
                // The resolution must match the stream shown in pictureBox1: the registered
                // resolution when picSwitch is even, the color resolution when it is odd.
                if (picSwitch % 2 == 0)
                {
                    bfind = TyPMLoader.getCamResolution((int)PmPropertyId.PM_IMAGE_REG_RESOLUTION, ref res);
                }
                else
                { 
                    bfind = TyPMLoader.getCamResolution((int)PmPropertyId.PM_IMAGE_COLOR_RESOLUTION, ref res);
                }

                if (ConfigurationManager.AppSettings["PackageMeasureDllPath"].Trim().Equals("PercipioPackageMeasure-Clustermt.dll")) 
                {
                    int minY = 0;
                    int maxY = 0;
                    
                    if (TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MIN, ref minY)
                    && TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MAX, ref maxY)){
                        res.vResolution = res.hResolution = maxY / minY;
                    }
                }
                // Inverse of reloadSafeRoi: box pixels are divided by the factor. With a box of
                // 800x600 and a resolution of 640x480, rect.X = 250 becomes x = 200.
                if (bfind)
                {
                    // 换算成当前相机坐标
                    float percentW = (float)pictureBox1.Width / (float)res.hResolution;
                    float percentH = (float)pictureBox1.Height / (float)res.vResolution;

                    safeRoi.x = (int)(rect.X / percentW);
                    safeRoi.y = (int)(rect.Y / percentH);
                    safeRoi.w = (int)(rect.Width / percentW);
                    safeRoi.h = (int)(rect.Height / percentH);

                    bool bsuc = TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT_SAFE_ZONE, safeRoi);
                    if(bsuc)
                    {
                        Logs.WriteLogs("INFO", string.Format("Write safe rect success:{0}, {1}, {2}, {3}",
                            safeRoi.x, safeRoi.y, safeRoi.w, safeRoi.h));
                    }
                    else
                    {
                        Logs.WriteLogs("ERROR", string.Format("Write safe rect FAILED:{0}, {1}, {2}, {3}",
    safeRoi.x, safeRoi.y, safeRoi.w, safeRoi.h));
                    }

                    // Scaling back from the stored integers makes the drawn rectangle match
                    // exactly what was written.
                    saferect.X = (int)(safeRoi.x * percentW);
                    saferect.Y = (int)(safeRoi.y * percentH);
                    saferect.Width = (int)(safeRoi.w * percentW);
                    saferect.Height = (int)(safeRoi.h * percentH);

                    this.pictureBox1.Invalidate();
                }

                // 恢复控件大小
                buttonWorkZone.Text = "Select ROI";
                pictureBox2.Height = (int)tempdataStack.Pop();
                pictureBox2.Width = (int)tempdataStack.Pop();
            }
        }

        /// <summary>
        /// Counts clicks: odd starts a background selection and even saves it.
        /// </summary>
        int stateOfButtonBgZone = 0;
        CvRect bgRoi;
        /// <summary>
        /// Holds pictureBox2's size while a selection is active; it is shared by both zone buttons.
        /// </summary>
        Stack tempdataStack = new Stack();
        private void buttonBgZone_Click(object sender, EventArgs e)
        {
            stateOfButtonBgZone++;
            // Pen
            if (stateOfButtonBgZone % 2 == 1)
            {
                buttonBgZone.Text = "Click to Save";
                // 设置成 mode，截图起来
                drawingPen = new Pen(Color.Blue, 1);

                // 放大resize 控件
                tempdataStack.Push(pictureBox2.Width);
                tempdataStack.Push(pictureBox2.Height);
                pictureBox2.Height = pictureBox2.Width = 1;
            }
            else if (stateOfButtonBgZone % 2 == 0)
            {
                // 保存截图区域信息到文件
                // ROI配置文件写入
                CvResolution res = new CvResolution();
                bool bfind = false;
                if (picSwitch % 2 == 0)
                {
                    bfind = TyPMLoader.getCamResolution((int)PmPropertyId.PM_IMAGE_REG_RESOLUTION, ref res);
                }
                else
                {
                    bfind = TyPMLoader.getCamResolution((int)PmPropertyId.PM_IMAGE_COLOR_RESOLUTION, ref res);
                }
                
                
                if (ConfigurationManager.AppSettings["PackageMeasureDllPath"].Trim().Equals("PercipioPackageMeasure-Clustermt.dll"))
                {
                    int minY = 0;
                    int maxY = 0;

                    if (TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MIN, ref minY)
                    && TyPMLoader.readInt32Property((int)PmPropertyId.PM_RECT_Y_MAX, ref maxY))
                    {
                        res.vResolution = res.hResolution = maxY / minY;
                    }
                }
                if (bfind)
                {
                    // 换算成当前相机坐标
                    float percentW = (float)pictureBox1.Width / (float)res.hResolution;
                    float percentH = (float)pictureBox1.Height / (float)res.vResolution;

                    bgRoi.x = (int)(rect.X / percentW);
                    bgRoi.y = (int)(rect.Y / percentH);
                    bgRoi.w = (int)(rect.Width / percentW);
                    bgRoi.h = (int)(rect.Height / percentH);

                    // The non-short-circuit & makes both writes run even when the first one fails.
                    bool bsuc = TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT, bgRoi)
                        & TyPMLoader.writeRoiRect((int)PmPropertyId.PM_ROI_RECT_BG_AREA, bgRoi);
                    if (bsuc)
                    {
                        Logs.WriteLogs("INFO", string.Format("Write bg rect success:{0}, {1}, {2}, {3}",
                            bgRoi.x, bgRoi.y, bgRoi.w, bgRoi.h));
                    }
                    else
                    {
                        Logs.WriteLogs("ERROR", string.Format("Write bg rect FAILED:{0}, {1}, {2}, {3}",
    bgRoi.x, bgRoi.y, bgRoi.w, bgRoi.h));
                    }

                    bgrect.X = (int)(bgRoi.x * percentW);
                    bgrect.Y = (int)(bgRoi.y * percentH);
                    bgrect.Width = (int)(bgRoi.w * percentW);
                    bgrect.Height = (int)(bgRoi.h * percentH);

                    this.pictureBox1.Invalidate();
                }

                // 恢复控件大小
                buttonBgZone.Text = "Select Bg";
                // The background rebuild runs on a background thread so the UI stays responsive
                // while it works.
                Thread useloopThread = new Thread(new ThreadStart(TyPMLoader.ResetBgImage));
                useloopThread.IsBackground = true;
                useloopThread.Start();
                pictureBox2.Height = (int)tempdataStack.Pop();
                pictureBox2.Width = (int)tempdataStack.Pop();
            }
        }


        /// <summary>
        /// Pen for the rectangle being dragged, set to red by WorkZone and to blue by BgZone so the
        /// two selections can be told apart.
        /// </summary>
        private Pen drawingPen = new Pen(Color.Red,1);
        /// <summary>
        /// True from MouseDown until MouseUp; Paint draws rect only while it is set.
        /// </summary>
        bool blnDraw = false;
        Point select_point = new Point();
        /// <summary>
        /// Set by the AutoSearchBg button, and cleared by the next press on pictureBox1.
        /// </summary>
        bool m_selectingPoint = false;
        Point start;
        Point end;
        /// <summary>
        /// Last dragged rectangle in pictureBox1 coordinates, read when either zone button saves.
        /// </summary>
        Rectangle rect;
        /// <summary>
        /// Every press starts a new drag. In point mode the same press also sets the anchor, leaves
        /// point mode and starts SearchBg on a background thread with current_cvAnchor as its
        /// argument.
        /// </summary>
        private void pictureBox1_MouseDown(object sender, MouseEventArgs e)
        {
			start = e.Location;
			this.Invalidate();
            blnDraw = true;
            if (m_selectingPoint) 
            {
                select_point = e.Location;
                m_selectingPoint = false;
                buttonAutoSearchBg.BackColor = Color.Transparent;
                this.pictureBox1.Invalidate();

                current_cvAnchor.xAnchor = select_point.X;
                current_cvAnchor.yAnchor = select_point.Y;

                Thread useloopThread = new Thread(new ParameterizedThreadStart(TyPMLoader.SearchBg));
                useloopThread.IsBackground = true;
                useloopThread.Start(current_cvAnchor);
            }
        }
    
		private void pictureBox1_MouseMove(object sender, MouseEventArgs e)
		{
            if (blnDraw)
            {
                if (e.Button != MouseButtons.Left)
                    return;

                Point tempEndPoint = e.Location;
                // The rectangle is normalized so any drag direction works: from (100,80) to
                // (40,120) gives location (40,80) and size 60x40.
                rect.Location = new Point(Math.Min(start.X, tempEndPoint.X), Math.Min(start.Y, tempEndPoint.Y));
                rect.Size = new Size(Math.Abs(start.X - tempEndPoint.X), Math.Abs(start.Y - tempEndPoint.Y));

                this.pictureBox1.Invalidate();
            }

		}

        // 绘制区域结束后，获取这次绘制的区域方块范围
        private void pictureBox1_MouseUp(object sender, MouseEventArgs e)
		{
			// rect is kept after release, so a zone button can still save it.
			blnDraw = false;
		}

		private void buttonConfigure_Click(object sender, EventArgs e)
		{
			FormSetting form = new FormSetting();
			form.Show();
		}

		/// <summary>
		/// One handler serves all four boxes and picks the bit by control name: it clears that bit
		/// within the low four bits and sets it if checked. For example, with 0x05, unchecking
		/// right gives 0x05 &amp; 0x0B = 0x01.
		/// </summary>
		private void checkBoxLeft_CheckedChanged(object sender, EventArgs e)
		{
			// Skipped during Form1_Load, which sets the boxes while the form is disabled.
			if (!this.Enabled)
				return;

			System.Windows.Forms.CheckBox cb = (System.Windows.Forms.CheckBox)sender;

			if (cb.Name == "checkBoxLeft")
			{
				byte leftMask = (byte)(0x0F & ~0x01);
				personStandConfig &= leftMask;
				personStandConfig |= (byte)(cb.Checked ? 0x01 : 0);
			}
			if (cb.Name == "checkBoxUp")
			{
				byte topMask = (byte)(0x0F & ~0x02);
				personStandConfig &= topMask;
				personStandConfig |= (byte)(cb.Checked ? 0x02 : 0);
			}
			if (cb.Name == "checkBoxRight")
			{
				byte rightMask = (byte)(0x0F & ~0x04);
				personStandConfig &= rightMask;
				personStandConfig |= (byte)(cb.Checked ? 0x04 : 0);
			}
			if (cb.Name == "checkBoxDown")
			{
				byte bottomMask = (byte)(0x0F & ~0x08);
				personStandConfig &= bottomMask;
				personStandConfig |= (byte)(cb.Checked ? 0x08 : 0);
			}

			writePersonStandPositionConfig();
		}

		private void buttonInstallCamera_Click(object sender, EventArgs e)
		{
			FormInstallCamera form = new FormInstallCamera();
			form.Show();
		}

        /// <summary>
        /// Toggles point-selection mode and shows it through the button colour; the next press on
        /// pictureBox1 uses it.
        /// </summary>
        private void buttonAutoSearchBg_Click(object sender, EventArgs e)
        {
            m_selectingPoint = !m_selectingPoint;
            if (m_selectingPoint)
            {
                buttonAutoSearchBg.BackColor = Color.LightGreen;
            }
            else
            {
                buttonAutoSearchBg.BackColor = Color.Transparent;
            }
        }

        /// <summary>
        /// Overlays are drawn over the image on every repaint, in this order: the drag rectangle,
        /// the red safe zone, the blue background zone, the anchor circle and the mask. Nothing is
        /// drawn while the loader reports that it is not running.
        /// </summary>
        private void pictureBox1_Paint(object sender, PaintEventArgs e)
        {
            if (!TyPMLoader.isRunning())
                return;
            //定义pictureBox1控件上的矩形工具 
            if (blnDraw)
            {
                if (pictureBox1.Image != null)
                {
                    if (rect.Width > 0 && rect.Height > 0)
                    {
                        e.Graphics.DrawRectangle(drawingPen, rect);
                    }
                }
            }


            if (saferect.Width > 0 && saferect.Height > 0)
            {
                using (Pen pen = new Pen(Color.Red, 1))
                    e.Graphics.DrawRectangle(pen, saferect);
            }
            if (bgrect.Width > 0 && bgrect.Height > 0)
            {
                using (Pen pen = new Pen(Color.Blue, 1))
                    e.Graphics.DrawRectangle(pen, bgrect);
            }
            
            if (select_point.X > 0 && select_point.Y > 0)
            {
                using (Pen pen = new Pen(Color.Yellow, 2))
                    e.Graphics.DrawEllipse(pen, new Rectangle(new Point(select_point.X - 10, select_point.Y - 10), new Size(21, 21)));
            }
            if (mask_bg != null)
            {
                // The colour key makes black pixels transparent, and Matrix33 scales alpha to
                // 0.35, so the yellow mask areas show at 35 percent over the frame.
                ImageAttributes imageAttributes = new ImageAttributes();
                imageAttributes.SetColorKey(Color.Black, Color.Black);
                ColorMatrix matrix = new ColorMatrix();
                matrix.Matrix33 = 0.35f;
                imageAttributes.SetColorMatrix(matrix);

                e.Graphics.DrawImage(mask_bg, new Rectangle(0, 0, pictureBox1.Width, pictureBox1.Height), 0, 0, pictureBox1.Width, pictureBox1.Height, GraphicsUnit.Pixel, imageAttributes);
                imageAttributes.Dispose();
            }
        }

        /// <summary>
        /// Replaces pixels that match on all four ARGB channels, alpha included; the bits are
        /// locked once for the whole scan and unlocked at the end.
        /// </summary>
        static void ReplaceColor(ref Bitmap bmp, Color oldColor, Color newColor)
        {
            LockBitmap lockBmp = new LockBitmap(bmp);
            lockBmp.LockBits();
            for (int y = 0; y < lockBmp.Height; y++)
            {
                for (int x = 0; x < lockBmp.Width; x++)
                {
                    Color col = lockBmp.GetPixel(x, y);
                    if (col.A == oldColor.A && col.R == oldColor.R && col.G == oldColor.G && col.B == oldColor.B)
                    {
                        lockBmp.SetPixel(x, y, newColor);
                    }
                }
            }
            lockBmp.UnlockBits();
        }

        /// <summary>
        /// SynchronizingObject is the form, so this runs on the UI thread, and the 50 ms pause
        /// gives the writer time to finish. Any *.pct change rereads trig.pct: a first line
        /// containing "trigger" only measures, while any other first line becomes the PNG prefix
        /// and also requests a save.
        /// </summary>
        private void fileSystemWatcher1_Changed(object sender, FileSystemEventArgs e)
        {
            Thread.Sleep(50);
            String path = Directory.GetParent(Directory.GetCurrentDirectory()).FullName;
            string[] lines;
            try
            {
                lines = System.IO.File.ReadAllLines(path+"\\trig.pct");
            }
            catch (IOException)
            {
                // No trig.pct, or its writer still holds it: its own change comes later.
                return;
            }
            if (lines.Length == 0)
                return;
            if (lines[0].Contains("trigger"))
            {
                buttonMeasure_Click(sender, e);
            }
            else 
            {
                prefix = lines[0];
                savefile = true;
                buttonMeasure_Click(sender, e);
            }     
        }

        /// <summary>
        /// Calls ResetBgImage directly on the UI thread, unlike the BgZone save, which runs it on a
        /// background thread.
        /// </summary>
        private void buttonBGrebuild_Click(object sender, EventArgs e)
        {
            TyPMLoader.ResetBgImage();
        }

        /// <summary>
        /// Stretches the image to exactly width by height, ignoring its aspect ratio; the caller
        /// owns the returned bitmap.
        /// </summary>
        private Bitmap ResizeBitmap(Image bmp, int width, int height)
        {
            Bitmap result = new Bitmap(width, height);

            using (Graphics g = Graphics.FromImage(result))
            {
                g.DrawImage(bmp, 0, 0, width, height);
            }
            return result;
        }
    }
}
