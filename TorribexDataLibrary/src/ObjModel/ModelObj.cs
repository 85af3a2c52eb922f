using System;
using System.Collections.ObjectModel;

namespace Torribex.DataLibrary.ObjModel
{
	/// <summary>
	/// Holds the commands of one model text in the order they appear.
	/// </summary>
	public class ModelObj
	{
		public Collection<ModelObjCommand> Data
		{
			get;
			private set;
		}

		#region ModelObj constructors
		/// <summary>
		/// Blank and comment-only lines are dropped, as MaterialMtl drops them.
		/// </summary>
		public ModelObj(string text)
		{
			this.Data = new Collection<ModelObjCommand>();

			foreach (string line in text.Split(MaterialMtlCommand.NewLine, StringSplitOptions.RemoveEmptyEntries))
			{
				ModelObjCommand command = new ModelObjCommand(line);
				if (command.Name.Length > 0 || command.ArgumentString.Length > 0)
				{
					this.Data.Add(command);
				}
			}
		}
		#endregion
	}
}
