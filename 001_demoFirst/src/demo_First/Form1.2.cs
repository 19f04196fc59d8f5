/*
 * Builds a window with one button whose click drives a four-axis motion card, referred to here by
 * card number 0. The first click registers the card, and every click resets it and sets pulse
 * mode, alarm, encoder, speed, acceleration and positions for all four axes, then turns the servos
 * on. If the card reports no error, X makes a relative move of 10000 and the handler polls until
 * it stops; otherwise the per-axis error codes are read.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using i8094MF_NET;


namespace demo_first
{
	public partial class Form1 : System.Windows.Forms.Form
	{
		private System.Windows.Forms.Button button1;
		private bool Driver_Open;
		/// <summary>
		/// Axis values are one bit per axis (X=1, Y=2, Z=4, U=8), and combinations are their sums,
		/// e.g. XZU = 1+4+8 = 13.
		/// </summary>
		private UInt16 cardNo, AXIS_X, AXIS_Y, AXIS_Z, AXIS_U, AXIS_XY, AXIS_XZ, AXIS_XU, AXIS_YZ, AXIS_YU, AXIS_ZU, AXIS_XYZ, AXIS_XYU, AXIS_XZU, AXIS_YZU, AXIS_XYZU, YES, NO, ON, OFF;

		public Form1()
		{
			cardNo = 0;
			AXIS_X = 1;
			AXIS_Y = 2;
			AXIS_Z = 4;
			AXIS_U = 8;
			AXIS_XY = 3;
			AXIS_XZ = 5;
			AXIS_XU = 9;
			AXIS_YZ = 6;
			AXIS_YU = 10;
			AXIS_ZU = 12;
			AXIS_XYZ = 7;
			AXIS_XYU = 11;
			AXIS_XZU = 13;
			AXIS_YZU = 14;
			AXIS_XYZU = 15;
			YES = 1;
			NO = 0;
			ON = 1;
			OFF = 0;
			InitializeComponent();
		}

		protected override void Dispose( bool disposing) {
			base.Dispose(disposing);
		}
		
		private void InitializeComponent() {
			this.button1 = new System.Windows.Forms.Button();
			//button1
			this.button1.Location = new System.Drawing.Point(176, 128);
			this.button1.Size = new System.Drawing.Size(232, 64);
			this.button1.Text = "button1";
			this.button1.Click += new System.EventHandler(this.button1_Click);
			//将按钮控件添加到窗体控件数组
			this.Controls.Add(this.button1);
			//Form1
			this.Text = "Form1";
		}
		
		private static void Main()  {
			System.Windows.Forms.Application.Run(new Form1());
		}
		
		private void button1_Click(object sender, EventArgs e) {
			// Driver_Open starts false, so registration runs only on the first click.
			if(!Driver_Open)
			{
				i8094MF.i8094MF_REGISTRATION(cardNo,1);
				Driver_Open = true;
			}
			i8094MF.i8094MF_RESET_CARD(cardNo);
			i8094MF.i8094MF_SET_PULSE_MODE(cardNo,AXIS_XYZU,2);
			i8094MF.i8094MF_SET_ALARM(cardNo,AXIS_XYZU, 0,0);
			i8094MF.i8094MF_SET_ENCODER(cardNo,AXIS_XYZU, 0,0, 0);
			//设置默认最大速度
			i8094MF.i8094MF_SET_MAX_V(cardNo,AXIS_XYZU, 16000);
			//禁止所有输入
			i8094MF.i8094MF_EXD_DISABLE(cardNo,AXIS_XYZU);
			i8094MF.i8094MF_SET_LP(cardNo,AXIS_XYZU,0);
			i8094MF.i8094MF_SET_EP(cardNo,AXIS_XYZU,0);
			//设置默认加速度
			i8094MF.i8094MF_SET_A(cardNo,AXIS_XYZU,1000);
			//开伺服
			i8094MF.i8094MF_SERVO_ON(cardNo,AXIS_XYZU);
			ushort erret=0;
			erret=i8094MF.i8094MF_GET_ERROR(cardNo);
			if((erret!=YES))//判断运行接口有无错误
			{
				ushort t_axis=AXIS_X;//. 轴选择为X轴,根据实际接线改变axis值
				i8094MF.i8094MF_SET_MAX_V(cardNo,t_axis,20000);//.设置该轴的默认最大速度  20000
				i8094MF.i8094MF_NORMAL_SPEED(cardNo,t_axis,0);//.禁止正常减速
				i8094MF.i8094MF_SET_V(cardNo,t_axis,20000);//.设置该轴的抵达速度  20000
				i8094MF.i8094MF_SET_A(cardNo,t_axis,100000);//.设置该轴的加速度 100000
				i8094MF.i8094MF_SET_SV(cardNo,t_axis,10);//.设置该轴的启动速度  10
				i8094MF.i8094MF_SET_AO(cardNo,t_axis,0);//.禁止指令输出偏置
				i8094MF.i8094MF_FIXED_MOVE(cardNo,t_axis,10000);//.相对增量移动该轴
				// DoEvents below still dispatches clicks, so the button is disabled to keep the
				// handler from re-entering mid-move.
				button1.Enabled = false;
				while(i8094MF.i8094MF_STOP_WAIT(cardNo,t_axis)==NO)//.等待该轴停止移动
				{
					Application.DoEvents();
					// The one-millisecond sleep keeps the polling loop from spinning the CPU.
					System.Threading.Thread.Sleep(1);
				}
				button1.Enabled = true;
				long adpos = i8094MF.i8094MF_GET_LP(cardNo,t_axis);//.读取该轴的指令位置
			}
			
			else//若运行接口有错误
			{
				erret=i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_X);
				erret=i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_Y);
				erret=i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_Z);
				erret=i8094MF.i8094MF_GET_ERROR_CODE(cardNo,AXIS_U);
			}
		}
	}
}
