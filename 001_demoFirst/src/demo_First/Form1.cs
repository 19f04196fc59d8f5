/*
 * A one-button WinForms demo drives a four-axis motion card through i8094MF calls. On each click
 * it registers the driver once, resets the card, applies the same pulse, alarm, encoder, speed and
 * acceleration settings to all axes, then turns the servos on. If no error is reported, X makes a
 * 10000-pulse move and the handler polls until it stops; otherwise each axis's error code is read.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using i8094MF_NET;

namespace demo_first
{
	public class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button button1;
		/// <summary>
		/// Set after the first registration so later clicks skip it; it stays true for the form's
		/// lifetime.
		/// </summary>
		private bool Driver_Open;

		private void  InitializeComponent()
		{
			this.button1 = new System.Windows.Forms.Button();
			this.button1.Location = new System.Drawing.Point(176, 128);
			this.button1.Size = new System.Drawing.Size(232, 64);
			this.button1.Text = "button1";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			this.Controls.Add(this.button1);
			this.Text = "Form1";
		}
		
        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }
		
		static void Main()
		{
			Application.Run(new Form1());
		}
		

		private void button1_Click(object sender, System.EventArgs e)
		{
			if(!Driver_Open)
			{
				i8094MF.i8094MF_REGISTRATION(cardNo,1);
				Driver_Open = true;
			}
			i8094MF.i8094MF_RESET_CARD(cardNo);
			i8094MF.i8094MF_SET_PULSE_MODE(cardNo,AXIS_XYZU,2);
			i8094MF.i8094MF_SET_ALARM(cardNo,AXIS_XYZU,0,0);
			i8094MF.i8094MF_SET_ENCODER(cardNo,AXIS_XYZU,0,0,0);	
			i8094MF.i8094MF_SET_MAX_V(cardNo,AXIS_XYZU,16000);	
			i8094MF.i8094MF_EXD_DISABLE(cardNo,AXIS_XYZU);	
			i8094MF.i8094MF_SET_LP(cardNo,AXIS_XYZU,0);	
			i8094MF.i8094MF_SET_EP(cardNo,AXIS_XYZU,0);	
			i8094MF.i8094MF_SET_A(cardNo,AXIS_XYZU,1000);	
			i8094MF.i8094MF_SERVO_ON(cardNo,AXIS_XYZU);
			UInt16 	error =0;
			error = i8094MF.i8094MF_GET_ERROR(cardNo);	
			// Only a GET_ERROR result other than YES (1) leads to the move.
			if(error != YES)
			{
				UInt16 	axis =AXIS_X;
				i8094MF.i8094MF_SET_MAX_V(cardNo,axis,20000);	
				i8094MF.i8094MF_NORMAL_SPEED(cardNo,axis,0);
		 		i8094MF.i8094MF_SET_V(cardNo,axis,20000);
		 		i8094MF.i8094MF_SET_A(cardNo,axis,100000);		
		 		i8094MF.i8094MF_SET_SV(cardNo,axis,10);					
		 		i8094MF.i8094MF_SET_AO(cardNo,axis,0);	
				i8094MF.i8094MF_FIXED_MOVE(cardNo,axis,10000);
				// Disabled while polling, so clicks pumped by DoEvents cannot start a second move.
				button1.Enabled = false;
				// Loops while STOP_WAIT returns NO (0); DoEvents keeps the window responsive and
				// Sleep(1) avoids a busy spin.
				while( i8094MF.i8094MF_STOP_WAIT(cardNo,axis)==NO)
				{
					Application.DoEvents();
					System.Threading.Thread.Sleep(1);
				}	
				button1.Enabled = true;
				i8094MF.i8094MF_GET_LP(cardNo,axis);
			}
			else
			{
				error = i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_X);
				error = i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_Y);
				error = i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_Z);
				error = i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_U);
			}	
		}


//--------- card id, X,Y,Z,U axis define ---------
private	UInt16 cardNo = 0;
/// <summary>
/// Each axis is one bit, and the combined masks are bitwise ORs, e.g. AXIS_XZ = 1|4 = 5, and
/// AXIS_XYZU = 15 selects all four.
/// </summary>
private	UInt16 AXIS_X = 1;
private	UInt16 AXIS_Y = 2;
private	UInt16 AXIS_Z = 4;
private	UInt16 AXIS_U = 8;
private	UInt16 AXIS_XY =3;
private	UInt16 AXIS_XZ =5;
private	UInt16 AXIS_XU =9;
private	UInt16 AXIS_YZ =6;
private	UInt16 AXIS_YU =10;
private	UInt16 AXIS_ZU =12;
private	UInt16 AXIS_XYZ =7;
private	UInt16 AXIS_XYU =11;
private	UInt16 AXIS_XZU =13;
private	UInt16 AXIS_YZU =14;
private	UInt16 AXIS_XYZU  =15;

// ---------------------------
private	UInt16 	YES 	= 1;
private	UInt16 	NO 		= 0;
private	UInt16 	ON 		= 1;
private	UInt16 	OFF 	= 0;

    public Form1():base()
    {
        //
        // Required for Windows Form Designer support
        //
        InitializeComponent();
    }
}
}
