#region Using Directives

using System;
using System.ComponentModel;
using System.Security;
using System.Text;

using Milaria.Common.DataGrid;

#endregion

namespace Milaria.Common
{
	/// <summary>
	/// 조회/입력/삭제/수정/실행/사용자정의 파라미터 목록을 들고, 업무 호출에 넘길 파라미터 XML 을 만든다.
	/// 값은 행마다 SetParameter 이벤트에서 호스트가 채운다.
	/// </summary>
	public class Czz_Ctl_Parameters : Component, ISupportInitialize
	{
		#region Fields
		private ParametersInfo _SelectParameters;
		private ParametersInfo _InsertParameters;
		private ParametersInfo _DeleteParameters;
		private ParametersInfo _UpdateParameters;
		private ParametersInfo _ExecuteParameters;
		private ParametersInfo _CustomParameters;
		private bool _IsOpened;
		private bool _ShowParameterbeforeSubmit;
		#endregion

		public event SetParameterEventHandler SetParameter;

		public Czz_Ctl_Parameters()
		{
		}

		public Czz_Ctl_Parameters(IContainer container)
		{
			container.Add(this);
		}

		#region Public Properties
		public ParametersInfo SelectParameters
		{
			get { return this._SelectParameters; }
			set { this._SelectParameters = value; }
		}

		public ParametersInfo InsertParameters
		{
			get { return this._InsertParameters; }
			set { this._InsertParameters = value; }
		}

		public ParametersInfo DeleteParameters
		{
			get { return this._DeleteParameters; }
			set { this._DeleteParameters = value; }
		}

		public ParametersInfo UpdateParameters
		{
			get { return this._UpdateParameters; }
			set { this._UpdateParameters = value; }
		}

		public ParametersInfo ExecuteParameters
		{
			get { return this._ExecuteParameters; }
			set { this._ExecuteParameters = value; }
		}

		public ParametersInfo CustomParameters
		{
			get { return this._CustomParameters; }
			set { this._CustomParameters = value; }
		}

		public bool IsOpened
		{
			get { return this._IsOpened; }
			set { this._IsOpened = value; }
		}

		/// <summary>
		/// 업무 호출 전에 ParameterXMLDialog 로 XML 을 보여 줄지 여부 (호출하는 쪽에서 확인)
		/// </summary>
		public bool ShowParameterbeforeSubmit
		{
			get { return this._ShowParameterbeforeSubmit; }
			set { this._ShowParameterbeforeSubmit = value; }
		}
		#endregion

		#region ISupportInitialize
		public void BeginInit()
		{
		}

		public void EndInit()
		{
		}
		#endregion

		#region Methods - XML
		/// <summary>
		/// 선택한 구역마다 한 행의 파라미터 XML 을 만든다. 목록이 없는 구역은 빠지고,
		/// 남는 구역이 없으면 파라미터 없이 호출되도록 &lt;ParametersInfo/&gt; 를 돌려준다.
		/// </summary>
		public string CreateParameters(bool select, bool insert, bool delete, bool update, bool execute, bool custom)
		{
			StringBuilder sbXml = new StringBuilder();

			if (select) this.AppendSection(sbXml, "SelectParameters", ParameterTypeEnum.Select, this._SelectParameters, null, null);
			if (insert) this.AppendSection(sbXml, "InsertParameters", ParameterTypeEnum.Insert, this._InsertParameters, null, null);
			if (delete) this.AppendSection(sbXml, "DeleteParameters", ParameterTypeEnum.Delete, this._DeleteParameters, null, null);
			if (update) this.AppendSection(sbXml, "UpdateParameters", ParameterTypeEnum.Update, this._UpdateParameters, null, null);
			if (execute) this.AppendSection(sbXml, "ExecuteParameters", ParameterTypeEnum.Execute, this._ExecuteParameters, null, null);
			if (custom) this.AppendSection(sbXml, "CustomParameters", ParameterTypeEnum.Custom, this._CustomParameters, null, null);

			return this.Complete(sbXml);
		}

		/// <summary>
		/// 0번 컬럼이 I/D/U 인 그리드 행마다 입력/삭제/수정 구역에 한 행씩 만든다.
		/// 파라미터 값은 이름에서 '@' 를 뗀 것과 같은 이름의 컬럼 값이고, 그 뒤 SetParameter 에서 호스트가 고칠 수 있다.
		/// </summary>
		public string CreateParametersFromGrid(Czz_Ctl_DataGrid grid, bool insert, bool delete, bool update)
		{
			StringBuilder sbXml = new StringBuilder();

			if (insert) this.AppendSection(sbXml, "InsertParameters", ParameterTypeEnum.Insert, this._InsertParameters, grid, "I");
			if (delete) this.AppendSection(sbXml, "DeleteParameters", ParameterTypeEnum.Delete, this._DeleteParameters, grid, "D");
			if (update) this.AppendSection(sbXml, "UpdateParameters", ParameterTypeEnum.Update, this._UpdateParameters, grid, "U");

			return this.Complete(sbXml);
		}

		private string Complete(StringBuilder sbSections)
		{
			if (sbSections.Length == 0)
				return "<ParametersInfo/>";

			return "<ParametersInfo>" + sbSections.ToString() + "</ParametersInfo>";
		}

		/// <summary>
		/// 구역 하나: Parameter 는 ParameterName, Direction, Precision, Scale, Size, SqlDbType 순서 (DatabaseProcess 가 위치로 읽음),
		/// Value 는 Parameter 와 같은 순서. grid 가 없으면 한 행, 있으면 rowFlag 인 행마다 한 행.
		/// </summary>
		private void AppendSection(StringBuilder sbXml, string section, ParameterTypeEnum parameterType, ParametersInfo infos, Czz_Ctl_DataGrid grid, string rowFlag)
		{
			if (infos == null) return;

			sbXml.Append("<" + section + "><Parameters>");
			foreach (ParameterInfo pi in infos)
			{
				sbXml.Append("<Parameter>" +
					"<ParameterName>" + Escape(pi.Name) + "</ParameterName>" +
					"<Direction>" + pi.Direction.ToString() + "</Direction>" +
					"<Precision>" + pi.Precision.ToString() + "</Precision>" +
					"<Scale>" + pi.Scale.ToString() + "</Scale>" +
					"<Size>" + pi.Size.ToString() + "</Size>" +
					"<SqlDbType>" + pi.SqlDbType.ToString() + "</SqlDbType>" +
					"</Parameter>");
			}
			sbXml.Append("</Parameters><Rows>");

			if (grid == null)
			{
				this.AppendRow(sbXml, parameterType, infos);
			}
			else
			{
				for (int row = grid.Rows.Fixed; row < grid.Rows.Count; row++)
				{
					if (Convert.ToString(grid[row, 0]) != rowFlag) continue;

					foreach (ParameterInfo pi in infos)
						pi.Value = GridValue(grid, row, pi.Name);

					this.AppendRow(sbXml, parameterType, infos);
				}
			}

			sbXml.Append("</Rows></" + section + ">");
		}

		private void AppendRow(StringBuilder sbXml, ParameterTypeEnum parameterType, ParametersInfo infos)
		{
			if (this.SetParameter != null)
				this.SetParameter(this, new SetParameterEventArgs(new ParameterRowData(parameterType, infos)));

			sbXml.Append("<Row>");
			foreach (ParameterInfo pi in infos)
				sbXml.Append("<Value>" + Escape(Convert.ToString(pi.Value)) + "</Value>");
			sbXml.Append("</Row>");
		}

		private static object GridValue(Czz_Ctl_DataGrid grid, int row, string parameterName)
		{
			C1.Win.C1FlexGrid.Column column = grid.Cols[parameterName == null ? "" : parameterName.TrimStart('@')];

			return column == null ? null : grid[row, column.Index];
		}

		private static string Escape(string text)
		{
			return text == null ? string.Empty : SecurityElement.Escape(text);
		}
		#endregion
	}

	/// <summary>
	/// SetParameter 로 넘기는 한 행: RowState 는 구역 종류, Parameters 의 Value 를 호스트가 채운다.
	/// </summary>
	public class ParameterRowData
	{
		private ParameterTypeEnum _RowState;
		private ParametersInfo _Parameters;

		public ParameterRowData(ParameterTypeEnum rowState, ParametersInfo parameters)
		{
			this._RowState = rowState;
			this._Parameters = parameters;
		}

		public ParameterTypeEnum RowState
		{
			get { return this._RowState; }
		}

		public ParametersInfo Parameters
		{
			get { return this._Parameters; }
		}
	}

	public class SetParameterEventArgs : EventArgs
	{
		private ParameterRowData _RowData;

		public SetParameterEventArgs(ParameterRowData rowData)
		{
			this._RowData = rowData;
		}

		public ParameterRowData RowData
		{
			get { return this._RowData; }
		}
	}
}
