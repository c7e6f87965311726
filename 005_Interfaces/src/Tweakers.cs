using System;

namespace Interfaces
{
	public interface ITweaker
	{
		string Name { get; }

		string Description { get; }
	}

	public interface IBooleanTweaker : ITweaker
	{
		bool Value { get; set; }
	}

	public interface IProgramsLauncher : ITweaker
	{
		void Launch();
	}

	public interface IIntervalSelecter : ITweaker
	{
		int Interval { get; set; }

		int Maximum { get; }

		int Minimum { get; }

		int Increment { get; }
	}

	public interface ISelectTweaker : ITweaker
	{
		IBooleanTweaker[] SubTweaks { get; }
	}

	public interface IUpDownSelector : ITweaker
	{
		int MaxValue { get; }

		int MinValue { get; }

		int SelectedValue { get; set; }
	}

	public interface IUpDownBooleanComponent : ITweaker
	{
		int MaxValue { get; }

		int MinValue { get; }

		int SelectedValue { get; set; }

		int BooleanValue { get; }
	}

	public interface ISelectBooleanComponent : ITweaker
	{
		bool Value { get; set; }

		IBooleanTweaker[] BoolVals { get; }
	}

	public interface IFolderTweaker : ITweaker
	{
		string FolderPath { get; set; }
	}

	public interface IRunable
	{
		event EventHandler Started;

		event EventHandler Stopped;

		void StartRun();

		string RunableName { get; }
	}
}
