/*
 * Declares four interfaces and three enumerations. Three interfaces each have one method, and
 * ITextSource exposes a title, a description, Load and Close. None of these types holds code, so
 * implementers supply all behavior.
 */
using System;

public interface IProcessor
{
    void Process();
}
public enum StepKind
{
    Step0,
    Step1,
    Step2,
    Step3,
    Step4
}
[FlagsAttribute()]
public enum FlagKind
{
    Option0,
    Option1,
    Option2,
    Option3,
    Option4,
    Option5,
    Option6,
    Option7,
    Option8,
    Option9,
    Option10,
    Option11,
    Option12,
    Option13,
    Option14,
    Option15
}
public interface IRefreshable2
{
    void Refresh();
}
public interface IStartable
{
    void Start();
}

public enum ModeKind
{
    Mode0,
    Mode1,
    Mode2,
    Mode3,
    Mode4,
    Mode5,
    Mode6,
    Mode7
}
public interface ITextSource
{
    string Title { get; }
    string Description { get; }

    void Load();
    void Close();
}
